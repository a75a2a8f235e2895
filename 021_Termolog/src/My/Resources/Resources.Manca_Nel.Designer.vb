Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    Partial Friend Module Resources
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Manca almeno un sopralluogo.
        '''</summary>
        Friend ReadOnly Property Manca_almeno_un_sopralluogo() As String
            Get
                Return ResourceManager.GetString("Manca_almeno_un_sopralluogo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Manca il CAP del Certificatore.
        '''</summary>
        Friend ReadOnly Property Manca_il_CAP_del() As String
            Get
                Return ResourceManager.GetString("Manca_il_CAP_del", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Manca il CAP del Responsabile dei lavori.
        '''</summary>
        Friend ReadOnly Property Manca_il_CAP_del_responsabile() As String
            Get
                Return ResourceManager.GetString("Manca_il_CAP_del_responsabile", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Manca il CAP dell&apos;Amministrato.
        '''</summary>
        Friend ReadOnly Property Manca_il_CAP_dell_amministrato() As String
            Get
                Return ResourceManager.GetString("Manca_il_CAP_dell_amministrato", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Manca il codice fiscale del Certificatore.
        '''</summary>
        Friend ReadOnly Property Manca_il_codice_fiscale_del() As String
            Get
                Return ResourceManager.GetString("Manca_il_codice_fiscale_del", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Manca il codice fiscale del Cessionario.
        '''</summary>
        Friend ReadOnly Property Manca_il_codice_fiscale_del_ce() As String
            Get
                Return ResourceManager.GetString("Manca_il_codice_fiscale_del_ce", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Manca il codice fiscale del Responsabile dei lavori.
        '''</summary>
        Friend ReadOnly Property Manca_il_codice_fiscale_del_re() As String
            Get
                Return ResourceManager.GetString("Manca_il_codice_fiscale_del_re", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Manca il codice fiscale dell&apos;Amministrato.
        '''</summary>
        Friend ReadOnly Property Manca_il_codice_fiscale_dell_a() As String
            Get
                Return ResourceManager.GetString("Manca_il_codice_fiscale_dell_a", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Manca il comune del Certificatore.
        '''</summary>
        Friend ReadOnly Property Manca_il_comune_del() As String
            Get
                Return ResourceManager.GetString("Manca_il_comune_del", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Manca il comune del Responsabile dei lavori.
        '''</summary>
        Friend ReadOnly Property Manca_il_comune_del_responsabi() As String
            Get
                Return ResourceManager.GetString("Manca_il_comune_del_responsabi", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Manca il comune dell&apos;Amministrato.
        '''</summary>
        Friend ReadOnly Property Manca_il_comune_dell_amministr() As String
            Get
                Return ResourceManager.GetString("Manca_il_comune_dell_amministr", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Manca il contesto territoriale.
        '''</summary>
        Friend ReadOnly Property Manca_il_contesto_territoriale() As String
            Get
                Return ResourceManager.GetString("Manca_il_contesto_territoriale", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Manca il numero civico del Certificatore.
        '''</summary>
        Friend ReadOnly Property Manca_il_numero_civico_del() As String
            Get
                Return ResourceManager.GetString("Manca_il_numero_civico_del", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Manca il numero civico del Responsabile dei lavori.
        '''</summary>
        Friend ReadOnly Property Manca_il_numero_civico_del_res() As String
            Get
                Return ResourceManager.GetString("Manca_il_numero_civico_del_res", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Manca il numero civico dell&apos;Amministrato.
        '''</summary>
        Friend ReadOnly Property Manca_il_numero_civico_dell_am() As String
            Get
                Return ResourceManager.GetString("Manca_il_numero_civico_dell_am", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Manca il tecnico certificatore.
        '''</summary>
        Friend ReadOnly Property Manca_il_tecnico_certificatore() As String
            Get
                Return ResourceManager.GetString("Manca_il_tecnico_certificatore", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Manca il tipo di calcolo.
        '''</summary>
        Friend ReadOnly Property Manca_il_tipo_di_calcolo() As String
            Get
                Return ResourceManager.GetString("Manca_il_tipo_di_calcolo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Manca il tipo di edificio.
        '''</summary>
        Friend ReadOnly Property Manca_il_tipo_di_edificio() As String
            Get
                Return ResourceManager.GetString("Manca_il_tipo_di_edificio", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Manca il titolo di studio del Certificatore.
        '''</summary>
        Friend ReadOnly Property Manca_il_titolo_di_studio_del_() As String
            Get
                Return ResourceManager.GetString("Manca_il_titolo_di_studio_del_", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Manca l&apos;indirizzo del Certificatore.
        '''</summary>
        Friend ReadOnly Property Manca_l_indirizzo_del() As String
            Get
                Return ResourceManager.GetString("Manca_l_indirizzo_del", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Manca l&apos;indirizzo del Responsabile dei lavori.
        '''</summary>
        Friend ReadOnly Property Manca_l_indirizzo_del_responsa() As String
            Get
                Return ResourceManager.GetString("Manca_l_indirizzo_del_responsa", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Manca., l&apos;indirizzo dell&apos;Amministratore.
        '''</summary>
        Friend ReadOnly Property Manca_l_indirizzo_dell_amminis() As String
            Get
                Return ResourceManager.GetString("Manca_l_indirizzo_dell_amminis", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Manca l&apos;indirizzo dell&apos;edificio.
        '''</summary>
        Friend ReadOnly Property Manca_l_indirizzo_dell_edifici() As String
            Get
                Return ResourceManager.GetString("Manca_l_indirizzo_dell_edifici", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Manca la motivazione del rilascio dell&apos;attestato di prestazione energetica.
        '''</summary>
        Friend ReadOnly Property Manca_la_motivazione_del_rilas() As String
            Get
                Return ResourceManager.GetString("Manca_la_motivazione_del_rilas", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Manca la partita IVA del Certificatore.
        '''</summary>
        Friend ReadOnly Property Manca_la_partita_IVA_del() As String
            Get
                Return ResourceManager.GetString("Manca_la_partita_IVA_del", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Manca la partita IVA del Cessionario.
        '''</summary>
        Friend ReadOnly Property Manca_la_partita_IVA_del_certi() As String
            Get
                Return ResourceManager.GetString("Manca_la_partita_IVA_del_certi", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Manca la partita IVA del Responsabile dei lavori.
        '''</summary>
        Friend ReadOnly Property Manca_la_partita_IVA_del_respo() As String
            Get
                Return ResourceManager.GetString("Manca_la_partita_IVA_del_respo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Manca la partita IVA dell&apos;Amministratore.
        '''</summary>
        Friend ReadOnly Property Manca_la_partita_IVA_dell_ammi() As String
            Get
                Return ResourceManager.GetString("Manca_la_partita_IVA_dell_ammi", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Manca la potenza dei terminali di emissione.
        '''</summary>
        Friend ReadOnly Property Manca_la_potenza_dei_terminali() As String
            Get
                Return ResourceManager.GetString("Manca_la_potenza_dei_terminali", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Manca la provincia del Certificatore.
        '''</summary>
        Friend ReadOnly Property Manca_la_provincia_del() As String
            Get
                Return ResourceManager.GetString("Manca_la_provincia_del", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Manca la provincia del Responsabile dei lavori.
        '''</summary>
        Friend ReadOnly Property Manca_la_provincia_del_respons() As String
            Get
                Return ResourceManager.GetString("Manca_la_provincia_del_respons", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Manca la provincia dell&apos;Amministratore.
        '''</summary>
        Friend ReadOnly Property Manca_la_provincia_dell_ammini() As String
            Get
                Return ResourceManager.GetString("Manca_la_provincia_dell_ammini", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Manca la ragione sociale del Certificatore.
        '''</summary>
        Friend ReadOnly Property Manca_la_ragione_sociale_del_c() As String
            Get
                Return ResourceManager.GetString("Manca_la_ragione_sociale_del_c", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Manca la tipologia costruttiva.
        '''</summary>
        Friend ReadOnly Property Manca_la_tipologia_costruttiva() As String
            Get
                Return ResourceManager.GetString("Manca_la_tipologia_costruttiva", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Manca la tipologia edilizia.
        '''</summary>
        Friend ReadOnly Property Manca_la_tipologia_edilizia() As String
            Get
                Return ResourceManager.GetString("Manca_la_tipologia_edilizia", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Mancano i dati climatici e di progetto.
        '''</summary>
        Friend ReadOnly Property Mancano_i_dati_climatici_e_di_() As String
            Get
                Return ResourceManager.GetString("Mancano_i_dati_climatici_e_di_", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Mancano i terminali di emissione.
        '''</summary>
        Friend ReadOnly Property Mancano_i_terminali_di_emissio() As String
            Get
                Return ResourceManager.GetString("Mancano_i_terminali_di_emissio", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Mancano il nome e/o il cognome del Certificatore.
        '''</summary>
        Friend ReadOnly Property Mancano_il_nome_e_o_il_cognome() As String
            Get
                Return ResourceManager.GetString("Mancano_il_nome_e_o_il_cognome", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Mancano il nome e/o il cognome del Responsabile dei lavori.
        '''</summary>
        Friend ReadOnly Property Mancano_il_nome_e_o_il_cognome0() As String
            Get
                Return ResourceManager.GetString("Mancano_il_nome_e_o_il_cognome0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Mancano il nome e/o il cognome del Tecnico certificatore.
        '''</summary>
        Friend ReadOnly Property Mancano_il_nome_e_o_il_cognome1() As String
            Get
                Return ResourceManager.GetString("Mancano_il_nome_e_o_il_cognome1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Mancano il nome e/o il cognome dell&apos;Amministratore.
        '''</summary>
        Friend ReadOnly Property Mancano_il_nome_e_o_il_cognome2() As String
            Get
                Return ResourceManager.GetString("Mancano_il_nome_e_o_il_cognome2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Mancano la tua e-mail e password&quot;)&gt;&gt;&gt;&gt;&gt;&gt;&gt;...
        '''</summary>
        Friend ReadOnly Property Mancano_la_tua_email_e_passwor() As String
            Get
                Return ResourceManager.GetString("Mancano_la_tua_email_e_passwor", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Mancante.
        '''</summary>
        Friend ReadOnly Property mancante() As String
            Get
                Return ResourceManager.GetString("mancante", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Mar.
        '''</summary>
        Friend ReadOnly Property Mar() As String
            Get
                Return ResourceManager.GetString("Mar", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a MAR.
        '''</summary>
        Friend ReadOnly Property MAR0() As String
            Get
                Return ResourceManager.GetString("MAR0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Marzo.
        '''</summary>
        Friend ReadOnly Property Marzo() As String
            Get
                Return ResourceManager.GetString("Marzo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Massa aria movim.
        '''</summary>
        Friend ReadOnly Property Massa_aria_movim() As String
            Get
                Return ResourceManager.GetString("Massa_aria_movim", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Massa d&apos;aria movimentata dal ventilatore [mg].
        '''</summary>
        Friend ReadOnly Property Massa_d_aria_movimentata_dal_v() As String
            Get
                Return ResourceManager.GetString("Massa_d_aria_movimentata_dal_v", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Massa frontale.
        '''</summary>
        Friend ReadOnly Property Massa_frontale() As String
            Get
                Return ResourceManager.GetString("Massa_frontale", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Massa frontale: DEMO.
        '''</summary>
        Friend ReadOnly Property Massa_frontale_Demo() As String
            Get
                Return ResourceManager.GetString("Massa_frontale_Demo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Massa superficiale: 100 e 700 kg/m2 (con rinfranco a ridosso di parti e.
        '''</summary>
        Friend ReadOnly Property Massa_superficiale_100_e_700_k() As String
            Get
                Return ResourceManager.GetString("Massa_superficiale_100_e_700_k", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Massa superficiale: 100 kg/m2 o superiore (v. nota 3).
        '''</summary>
        Friend ReadOnly Property Massa_superficiale_100_kg_m() As String
            Get
                Return ResourceManager.GetString("Massa_superficiale_100_kg_m", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Massa superficiale: 115 e 400 kg/m2 (v. nota 3).
        '''</summary>
        Friend ReadOnly Property Massa_superficiale_115_e_400_k() As String
            Get
                Return ResourceManager.GetString("Massa_superficiale_115_e_400_k", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Massa superficiale: 150 kg/m2 o superiore (v. nota 3).
        '''</summary>
        Friend ReadOnly Property Massa_superficiale_150_kg_m() As String
            Get
                Return ResourceManager.GetString("Massa_superficiale_150_kg_m", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Massa superficiale: 150 kg/m2 o superiore.
        '''</summary>
        Friend ReadOnly Property Massa_superficiale_150_kg_m0() As String
            Get
                Return ResourceManager.GetString("Massa_superficiale_150_kg_m0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Massa superficiale: 250 e 500 kg/m2.
        '''</summary>
        Friend ReadOnly Property Massa_superficiale_250_e_500_k() As String
            Get
                Return ResourceManager.GetString("Massa_superficiale_250_e_500_k", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Massa superficiale: 50 e 400 kg/m2 (v. nota 3).
        '''</summary>
        Friend ReadOnly Property Massa_superficiale_50_e_400_kg() As String
            Get
                Return ResourceManager.GetString("Massa_superficiale_50_e_400_kg", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Massa superficiale: 80 e 100 kg/m2.
        '''</summary>
        Friend ReadOnly Property Massa_superficiale_80_e_100_kg() As String
            Get
                Return ResourceManager.GetString("Massa_superficiale_80_e_100_kg", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Massa superficiale: 80 e 300 kg/m2.
        '''</summary>
        Friend ReadOnly Property Massa_superficiale_80_e_300_kg() As String
            Get
                Return ResourceManager.GetString("Massa_superficiale_80_e_300_kg", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Massa superficiale: 80 e 400 kg/m2.
        '''</summary>
        Friend ReadOnly Property Massa_superficiale_80_e_400_kg() As String
            Get
                Return ResourceManager.GetString("Massa_superficiale_80_e_400_kg", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Massa superficiale: 80 kg/m2 o superiore (v. nota 3).
        '''</summary>
        Friend ReadOnly Property Massa_superficiale_80_kg_m() As String
            Get
                Return ResourceManager.GetString("Massa_superficiale_80_kg_m", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property massimali() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("massimali", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property massimali_no() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("massimali_no", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Materiale.
        '''</summary>
        Friend ReadOnly Property Materiale() As String
            Get
                Return ResourceManager.GetString("Materiale", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Materiale isolante.
        '''</summary>
        Friend ReadOnly Property Materiale_isolante() As String
            Get
                Return ResourceManager.GetString("Materiale_isolante", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Materiale proveniente da riciclo.
        '''</summary>
        Friend ReadOnly Property Materiale_proveniente_da_ricic() As String
            Get
                Return ResourceManager.GetString("Materiale_proveniente_da_ricic", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a MATERIALE.
        '''</summary>
        Friend ReadOnly Property MATERIALE0() As String
            Get
                Return ResourceManager.GetString("MATERIALE0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Materiali.
        '''</summary>
        Friend ReadOnly Property Materiali() As String
            Get
                Return ResourceManager.GetString("Materiali", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Materiali da costruzione.
        '''</summary>
        Friend ReadOnly Property Materiali_da_costruzione() As String
            Get
                Return ResourceManager.GetString("Materiali_da_costruzione", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Materiali meno isolanti con traspirabilità minore o uguale a 1.
        '''</summary>
        Friend ReadOnly Property Materiali_meno_isolanti_con_tr() As String
            Get
                Return ResourceManager.GetString("Materiali_meno_isolanti_con_tr", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Materiali più isolanti con traspirabilità maggiore o uguale a 1.
        '''</summary>
        Friend ReadOnly Property Materiali_più_isolanti_con_tra() As String
            Get
                Return ResourceManager.GetString("Materiali_più_isolanti_con_tra", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Materiali creati dall&apos;utente.
        '''</summary>
        Friend ReadOnly Property Materiali_utente() As String
            Get
                Return ResourceManager.GetString("Materiali_utente", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a MATERIALI.
        '''</summary>
        Friend ReadOnly Property MATERIALI0() As String
            Get
                Return ResourceManager.GetString("MATERIALI0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Max Isolante.
        '''</summary>
        Friend ReadOnly Property max_isolante() As String
            Get
                Return ResourceManager.GetString("max_isolante", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a max_isolante.
        '''</summary>
        Friend ReadOnly Property max_isolante0() As String
            Get
                Return ResourceManager.GetString("max_isolante0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Media.
        '''</summary>
        Friend ReadOnly Property Media() As String
            Get
                Return ResourceManager.GetString("Media", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Medio.
        '''</summary>
        Friend ReadOnly Property Medio() As String
            Get
                Return ResourceManager.GetString("Medio", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Medio: Vetri doppi.
        '''</summary>
        Friend ReadOnly Property Medio_Vetri_doppi() As String
            Get
                Return ResourceManager.GetString("Medio_Vetri_doppi", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Mese.
        '''</summary>
        Friend ReadOnly Property Mese() As String
            Get
                Return ResourceManager.GetString("Mese", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Metodo di calcolo DGR 6480 2015 versione con legge 90.
        '''</summary>
        Friend ReadOnly Property Metodo_di_calcolo_DGR_6480_201() As String
            Get
                Return ResourceManager.GetString("Metodo_di_calcolo_DGR_6480_201", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Metodo di calcolo e fattori di efficienza.
        '''</summary>
        Friend ReadOnly Property Metodo_di_calcolo_e_fattori_di() As String
            Get
                Return ResourceManager.GetString("Metodo_di_calcolo_e_fattori_di", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Metodo di calcolo relativo ai differenziali di temp dell&apos;acqua calda.
        '''</summary>
        Friend ReadOnly Property Metodo_di_calcolo_relativo_ai_() As String
            Get
                Return ResourceManager.GetString("Metodo_di_calcolo_relativo_ai_", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Metodo di calcolo relativo all&apos;algoritmo (DIMENSION).
        '''</summary>
        Friend ReadOnly Property Metodo_di_calcolo_relativo_all() As String
            Get
                Return ResourceManager.GetString("Metodo_di_calcolo_relativo_all", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a MILLESIMI.
        '''</summary>
        Friend ReadOnly Property MILLESIMI() As String
            Get
                Return ResourceManager.GetString("MILLESIMI", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Millesimi dell&apos;appartamento.
        '''</summary>
        Friend ReadOnly Property Millesimi_dell_appartamento() As String
            Get
                Return ResourceManager.GetString("Millesimi_dell_appartamento", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Millesimi di climatizzazione dell&apos;appartamento.
        '''</summary>
        Friend ReadOnly Property Millesimi_di_climatizzazione_d() As String
            Get
                Return ResourceManager.GetString("Millesimi_di_climatizzazione_d", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Millesimi.
        '''</summary>
        Friend ReadOnly Property Millesimi0() As String
            Get
                Return ResourceManager.GetString("Millesimi0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a MINI_EOLICO.
        '''</summary>
        Friend ReadOnly Property MINI_EOLICO() As String
            Get
                Return ResourceManager.GetString("MINI_EOLICO", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Minimo normativo.
        '''</summary>
        Friend ReadOnly Property Minimo_normativo() As String
            Get
                Return ResourceManager.GetString("Minimo_normativo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Minore di 12.
        '''</summary>
        Friend ReadOnly Property Minore_di_12() As String
            Get
                Return ResourceManager.GetString("Minore_di_12", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Minore o uguale a 40.
        '''</summary>
        Friend ReadOnly Property Minore_o_uguale_a_40() As String
            Get
                Return ResourceManager.GetString("Minore_o_uguale_a_40", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Misura.
        '''</summary>
        Friend ReadOnly Property Misura() As String
            Get
                Return ResourceManager.GetString("Misura", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Misura con termoflussimetro.
        '''</summary>
        Friend ReadOnly Property Misura_con_termoflussimetro() As String
            Get
                Return ResourceManager.GetString("Misura_con_termoflussimetro", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Misura una lunghezza o un area.
        '''</summary>
        Friend ReadOnly Property Misura_una_lunghezza_o_un_area() As String
            Get
                Return ResourceManager.GetString("Misura_una_lunghezza_o_un_area", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Modello archiviato.
        '''</summary>
        Friend ReadOnly Property Modello_archiviato() As String
            Get
                Return ResourceManager.GetString("Modello_archiviato", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Modello caricato.
        '''</summary>
        Friend ReadOnly Property Modello_caricato() As String
            Get
                Return ResourceManager.GetString("Modello_caricato", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Modello di analisi van van intrapreso.
        '''</summary>
        Friend ReadOnly Property Modello_di_analisi_van_van() As String
            Get
                Return ResourceManager.GetString("Modello_di_analisi_van_van", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Moderata edifici in campagna provvisti di drenaggio regolare e non exp.
        '''</summary>
        Friend ReadOnly Property Moderata_edifici_in_campagna_p() As String
            Get
                Return ResourceManager.GetString("Moderata_edifici_in_campagna_p", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Modifica...
        '''</summary>
        Friend ReadOnly Property Modifica() As String
            Get
                Return ResourceManager.GetString("Modifica", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property modifica_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("modifica_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Modifica Edificio Riscaldato C.
        '''</summary>
        Friend ReadOnly Property Modifica_Edificio_Riscaldato_C() As String
            Get
                Return ResourceManager.GetString("Modifica_Edificio_Riscaldato_C", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Modifica Eliminazione locale e specchiatura dello stesso eventualmente a.
        '''</summary>
        Friend ReadOnly Property Modifica_Eliminazione_locale_e() As String
            Get
                Return ResourceManager.GetString("Modifica_Eliminazione_locale_e", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Modifica Eliminazione zona riscaldata: La zona riscaldata viene eliminat.
        '''</summary>
        Friend ReadOnly Property Modifica_Eliminazione_zona_ris() As String
            Get
                Return ResourceManager.GetString("Modifica_Eliminazione_zona_ris", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Modifica gli elementi selezionati like ELIMINA RAGGRUPPA SELEZIONATI S.
        '''</summary>
        Friend ReadOnly Property Modifica_gli_elementi_selezion() As String
            Get
                Return ResourceManager.GetString("Modifica_gli_elementi_selezion", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Modifica i dettagli per la valorizzazione economica.
        '''</summary>
        Friend ReadOnly Property Modifica_i_dettagli_per_la_val() As String
            Get
                Return ResourceManager.GetString("Modifica_i_dettagli_per_la_val", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Modifica il circuito ausiliario desiderato.
        '''</summary>
        Friend ReadOnly Property Modifica_il_circuito_ausiliari() As String
            Get
                Return ResourceManager.GetString("Modifica_il_circuito_ausiliari", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Modifica il circuito di accumulo desiderato.
        '''</summary>
        Friend ReadOnly Property Modifica_il_circuito_di_accumu() As String
            Get
                Return ResourceManager.GetString("Modifica_il_circuito_di_accumu", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Modifica il cogeneratore selezionato.
        '''</summary>
        Friend ReadOnly Property Modifica_il_cogeneratore_selez() As String
            Get
                Return ResourceManager.GetString("Modifica_il_cogeneratore_selez", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Modifica il generatore selezionato.
        '''</summary>
        Friend ReadOnly Property Modifica_il_generatore_selezio() As String
            Get
                Return ResourceManager.GetString("Modifica_il_generatore_selezio", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Modifica il locale selezionato.
        '''</summary>
        Friend ReadOnly Property Modifica_il_locale_selezionato() As String
            Get
                Return ResourceManager.GetString("Modifica_il_locale_selezionato", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Modifica il materiale dello strato selezionato.
        '''</summary>
        Friend ReadOnly Property Modifica_il_materiale_dello_st() As String
            Get
                Return ResourceManager.GetString("Modifica_il_materiale_dello_st", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Modifica il sistema impiantistico selezionato.
        '''</summary>
        Friend ReadOnly Property Modifica_il_sistema_impiantistico() As String
            Get
                Return ResourceManager.GetString("Modifica_il_sistema_impiantistico", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Modifica il terminale di emissione desiderato.
        '''</summary>
        Friend ReadOnly Property Modifica_il_terminale_di_emiss() As String
            Get
                Return ResourceManager.GetString("Modifica_il_terminale_di_emiss", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Modifica l&apos;aggetto/ostruzione selezionato.
        '''</summary>
        Friend ReadOnly Property Modifica_l_aggetto_ostruzione_() As String
            Get
                Return ResourceManager.GetString("Modifica_l_aggetto_ostruzione_", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Modifica l&apos;allegato selezionato.
        '''</summary>
        Friend ReadOnly Property Modifica_l_allegato_selezionat() As String
            Get
                Return ResourceManager.GetString("Modifica_l_allegato_selezionat", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Modifica l&apos;elemento selezionato.
        '''</summary>
        Friend ReadOnly Property Modifica_l_elemento_selezionat() As String
            Get
                Return ResourceManager.GetString("Modifica_l_elemento_selezionat", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Modifica l&apos;immagine associata.
        '''</summary>
        Friend ReadOnly Property Modifica_l_immagine_associata() As String
            Get
                Return ResourceManager.GetString("Modifica_l_immagine_associata", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Modifica l&apos;oggetto selezionato.
        '''</summary>
        Friend ReadOnly Property Modifica_l_oggetto_selezionato() As String
            Get
                Return ResourceManager.GetString("Modifica_l_oggetto_selezionato", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Modifica l&apos;unità immobiliare selezionata.
        '''</summary>
        Friend ReadOnly Property Modifica_l_unità_immobiliare_s() As String
            Get
                Return ResourceManager.GetString("Modifica_l_unità_immobiliare_s", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Modifica la bolletta selezionata.
        '''</summary>
        Friend ReadOnly Property Modifica_la_bolletta_seleziona() As String
            Get
                Return ResourceManager.GetString("Modifica_la_bolletta_seleziona", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Modifica la diagnosi selezionata.
        '''</summary>
        Friend ReadOnly Property Modifica_la_diagnosi_seleziona() As String
            Get
                Return ResourceManager.GetString("Modifica_la_diagnosi_seleziona", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Modifica la riga corrente.
        '''</summary>
        Friend ReadOnly Property Modifica_la_riga_corrente() As String
            Get
                Return ResourceManager.GetString("Modifica_la_riga_corrente", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Modifica la struttura selezionata.
        '''</summary>
        Friend ReadOnly Property Modifica_la_struttura_selezion() As String
            Get
                Return ResourceManager.GetString("Modifica_la_struttura_selezion", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Modifica la zona climatizzata selezionata (solo se eissite, altrimenti c.
        '''</summary>
        Friend ReadOnly Property Modifica_la_zona_climatizzata_() As String
            Get
                Return ResourceManager.GetString("Modifica_la_zona_climatizzata_", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Modifica la zona confinante selezionata (solo se eissite, altrimenti cre.
        '''</summary>
        Friend ReadOnly Property Modifica_la_zona_confinante_se() As String
            Get
                Return ResourceManager.GetString("Modifica_la_zona_confinante_se", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Modifica lo scenario selezionato.
        '''</summary>
        Friend ReadOnly Property Modifica_lo_scenario_seleziona() As String
            Get
                Return ResourceManager.GetString("Modifica_lo_scenario_seleziona", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Modifica presenze e altri parametri per il modello articolato presenze.
        '''</summary>
        Friend ReadOnly Property Modifica_presenze_e_altri_para() As String
            Get
                Return ResourceManager.GetString("Modifica_presenze_e_altri_para", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Modifica Serra Solare.
        '''</summary>
        Friend ReadOnly Property Modifica_Serra_Solare() As String
            Get
                Return ResourceManager.GetString("Modifica_Serra_Solare", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Modifica Zona Non Riscaldata.
        '''</summary>
        Friend ReadOnly Property Modifica_Zona_Non_Riscaldata() As String
            Get
                Return ResourceManager.GetString("Modifica_Zona_Non_Riscaldata", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a MODIFICA.
        '''</summary>
        Friend ReadOnly Property MODIFICA0() As String
            Get
                Return ResourceManager.GetString("MODIFICA0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Modulante.
        '''</summary>
        Friend ReadOnly Property Modulante() As String
            Get
                Return ResourceManager.GetString("Modulante", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Modulazione di aria e di gas.
        '''</summary>
        Friend ReadOnly Property Modulazione_di_aria_e_di_gas() As String
            Get
                Return ResourceManager.GetString("Modulazione_di_aria_e_di_gas", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Modulazione solo di gas.
        '''</summary>
        Friend ReadOnly Property Modulazione_solo_di_gas() As String
            Get
                Return ResourceManager.GetString("Modulazione_solo_di_gas", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Monostadio.
        '''</summary>
        Friend ReadOnly Property Monostadio() As String
            Get
                Return ResourceManager.GetString("Monostadio", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Mostra l&apos;anteprima delle stratigrafie delle strutture.
        '''</summary>
        Friend ReadOnly Property Mostra_l_anteprima_delle_strut() As String
            Get
                Return ResourceManager.GetString("Mostra_l_anteprima_delle_strut", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Mostra l&apos;area di disegno del modello.
        '''</summary>
        Friend ReadOnly Property Mostra_l_area_di_disegno_dell_() As String
            Get
                Return ResourceManager.GetString("Mostra_l_area_di_disegno_dell_", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Mostra la tabelle delle strutture verticali opache.
        '''</summary>
        Friend ReadOnly Property Mostra_la_tabelle_delle_strutt() As String
            Get
                Return ResourceManager.GetString("Mostra_la_tabelle_delle_strutt", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Mostra la verifica termoigrometrica.
        '''</summary>
        Friend ReadOnly Property Mostra_la_verifica_termoigrome() As String
            Get
                Return ResourceManager.GetString("Mostra_la_verifica_termoigrome", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Mostra le proprietà del livello selezionato.
        '''</summary>
        Friend ReadOnly Property Mostra_le_proprietà_del_livell() As String
            Get
                Return ResourceManager.GetString("Mostra_le_proprietà_del_livell", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Mostra/Nasconde l&apos;anteprima delle stratigrafie delle strutture.
        '''</summary>
        Friend ReadOnly Property Mostra_Nasconde_l_anteprima_de() As String
            Get
                Return ResourceManager.GetString("Mostra_Nasconde_l_anteprima_de", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Mostra/Nasconde la legenda.
        '''</summary>
        Friend ReadOnly Property Mostra_Nasconde_la_legenda() As String
            Get
                Return ResourceManager.GetString("Mostra_Nasconde_la_legenda", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a MOSTRA_NASCONDI.
        '''</summary>
        Friend ReadOnly Property MOSTRA_NASCONDI() As String
            Get
                Return ResourceManager.GetString("MOSTRA_NASCONDI", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Mostra solo le strutture preferite.
        '''</summary>
        Friend ReadOnly Property Mostra_solo_le_strutture_prefe() As String
            Get
                Return ResourceManager.GetString("Mostra_solo_le_strutture_prefe", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Multigeneratore con priorità di utilizzo.
        '''</summary>
        Friend ReadOnly Property Multigeneratore_con_priorità_d() As String
            Get
                Return ResourceManager.GetString("Multigeneratore_con_priorità_d", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Multigeneratore senza priorità di utilizzo.
        '''</summary>
        Friend ReadOnly Property Multigeneratore_senza_priorità() As String
            Get
                Return ResourceManager.GetString("Multigeneratore_senza_priorità", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Multistadio.
        '''</summary>
        Friend ReadOnly Property Multistadio() As String
            Get
                Return ResourceManager.GetString("Multistadio", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Muratura a cassa vuota con blocchi squadrati.
        '''</summary>
        Friend ReadOnly Property Muratura_a_cassa_vuota_con_blo() As String
            Get
                Return ResourceManager.GetString("Muratura_a_cassa_vuota_con_blo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Muratura a cassa vuota in laterizio con camera d&apos;aria non ventilata e i.
        '''</summary>
        Friend ReadOnly Property Muratura_a_cassa_vuota_in_late() As String
            Get
                Return ResourceManager.GetString("Muratura_a_cassa_vuota_in_late", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Muratura a cassa vuota in laterizio con camera d&apos;aria non ventilata e i.
        '''</summary>
        Friend ReadOnly Property Muratura_a_cassa_vuota_in_late0() As String
            Get
                Return ResourceManager.GetString("Muratura_a_cassa_vuota_in_late0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Muratura a cassa vuota in laterizio con camera d&apos;aria non ventilata e s.
        '''</summary>
        Friend ReadOnly Property Muratura_a_cassa_vuota_in_late1() As String
            Get
                Return ResourceManager.GetString("Muratura_a_cassa_vuota_in_late1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Muratura a cassa vuota in laterizio con camera d&apos;aria non ventilata e n.
        '''</summary>
        Friend ReadOnly Property Muratura_a_cassa_vuota_in_late2() As String
            Get
                Return ResourceManager.GetString("Muratura_a_cassa_vuota_in_late2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Muratura a sacco con riempimento di calcestruzzo alleggerito.
        '''</summary>
        Friend ReadOnly Property Muratura_a_sacco_con_riempimen() As String
            Get
                Return ResourceManager.GetString("Muratura_a_sacco_con_riempimen", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Muratura di mattoni pieni intonacata da ambo i lati altezza foglio &gt;&gt; l.
        '''</summary>
        Friend ReadOnly Property Muratura_di_mattoni_pieni_into() As String
            Get
                Return ResourceManager.GetString("Muratura_di_mattoni_pieni_into", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Muratura di mattoni semipieni 6-8-12 fori.
        '''</summary>
        Friend ReadOnly Property Muratura_di_mattoni_semipieni_() As String
            Get
                Return ResourceManager.GetString("Muratura_di_mattoni_semipieni_", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Muratura di pietrame intonacata da ambo i lati - altezza foglio = 16-25-3.
        '''</summary>
        Friend ReadOnly Property Muratura_di_pietrame_intonacat() As String
            Get
                Return ResourceManager.GetString("Muratura_di_pietrame_intonacat", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Muratura in blocchi forati di calcestruzzo alleggerito - altezza blocco &gt;&gt;.
        '''</summary>
        Friend ReadOnly Property Muratura_in_blocchi_forati_di_() As String
            Get
                Return ResourceManager.GetString("Muratura_in_blocchi_forati_di_", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Muratura in blocchi pieni di calcestruzzo normale - altezza blocco &gt;&gt; l.
        '''</summary>
        Friend ReadOnly Property Muratura_in_blocchi_pieni_di_c() As String
            Get
                Return ResourceManager.GetString("Muratura_in_blocchi_pieni_di_c", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Muratura in blocchi squadrati in tufo.
        '''</summary>
        Friend ReadOnly Property Muratura_in_blocchi_squadrati_() As String
            Get
                Return ResourceManager.GetString("Muratura_in_blocchi_squadrati_", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Muratura in mattoni pieni con isolante interposto e aerato (s &gt; 2 cm).
        '''</summary>
        Friend ReadOnly Property Muratura_in_mattoni_pieni_con_() As String
            Get
                Return ResourceManager.GetString("Muratura_in_mattoni_pieni_con_", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Muratura in mattoni pieni con isolante interposto e rinzaffo esterno do.
        '''</summary>
        Friend ReadOnly Property Muratura_in_mattoni_pieni_con_0() As String
            Get
                Return ResourceManager.GetString("Muratura_in_mattoni_pieni_con_0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Muratura in pietra.
        '''</summary>
        Friend ReadOnly Property Muratura_in_pietra() As String
            Get
                Return ResourceManager.GetString("Muratura_in_pietra", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Muratura in pietra con intercapedine e rivestimento interno di mattoni p.
        '''</summary>
        Friend ReadOnly Property Muratura_in_pietra_con_interca() As String
            Get
                Return ResourceManager.GetString("Muratura_in_pietra_con_interca", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Muratura in pietra con intercapedine e rivestimento interno di mattoni p.
        '''</summary>
        Friend ReadOnly Property Muratura_in_pietra_con_interca0() As String
            Get
                Return ResourceManager.GetString("Muratura_in_pietra_con_interca0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Muratura mattoni e sassi.
        '''</summary>
        Friend ReadOnly Property Muratura_mattoni_e_sassi() As String
            Get
                Return ResourceManager.GetString("Muratura_mattoni_e_sassi", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Muratura portante.
        '''</summary>
        Friend ReadOnly Property Muratura_portante() As String
            Get
                Return ResourceManager.GetString("Muratura_portante", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Muro Trombe.
        '''</summary>
        Friend ReadOnly Property Muro_Trombe() As String
            Get
                Return ResourceManager.GetString("Muro_Trombe", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Musei, gallerie.
        '''</summary>
        Friend ReadOnly Property Musei_gallerie() As String
            Get
                Return ResourceManager.GetString("Musei_gallerie", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a N° addetti.
        '''</summary>
        Friend ReadOnly Property N_addetti() As String
            Get
                Return ResourceManager.GetString("N_addetti", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a N° appartamenti.
        '''</summary>
        Friend ReadOnly Property N_appartamenti() As String
            Get
                Return ResourceManager.GetString("N_appartamenti", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a N° Certificato.
        '''</summary>
        Friend ReadOnly Property N_C() As String
            Get
                Return ResourceManager.GetString("N_C", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a n° civico.
        '''</summary>
        Friend ReadOnly Property n_civico() As String
            Get
                Return ResourceManager.GetString("n_civico", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a N° di bambini.
        '''</summary>
        Friend ReadOnly Property N_di_bambini() As String
            Get
                Return ResourceManager.GetString("N_di_bambini", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a N° docce installate.
        '''</summary>
        Friend ReadOnly Property N_docce_installate() As String
            Get
                Return ResourceManager.GetString("N_docce_installate", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a N° elem.
        '''</summary>
        Friend ReadOnly Property N_elem() As String
            Get
                Return ResourceManager.GetString("N_elem", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a n° finestre.
        '''</summary>
        Friend ReadOnly Property n_finestre() As String
            Get
                Return ResourceManager.GetString("n_finestre", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a N° letti.
        '''</summary>
        Friend ReadOnly Property N_letti() As String
            Get
                Return ResourceManager.GetString("N_letti", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a N° ospiti.
        '''</summary>
        Friend ReadOnly Property N_ospiti() As String
            Get
                Return ResourceManager.GetString("N_ospiti", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a N° pasti.
        '''</summary>
        Friend ReadOnly Property N_pasti() As String
            Get
                Return ResourceManager.GetString("N_pasti", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a N° piani.
        '''</summary>
        Friend ReadOnly Property N_piani() As String
            Get
                Return ResourceManager.GetString("N_piani", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a N° piano.
        '''</summary>
        Friend ReadOnly Property N_piano() As String
            Get
                Return ResourceManager.GetString("N_piano", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a n° portafinestre.
        '''</summary>
        Friend ReadOnly Property n_portafinestre() As String
            Get
                Return ResourceManager.GetString("n_portafinestre", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a N° terminali da copiare: 0.
        '''</summary>
        Friend ReadOnly Property n_terminali_da_copiare_0() As String
            Get
                Return ResourceManager.GetString("n_terminali_da_copiare_0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Nascondi Wizard.
        '''</summary>
        Friend ReadOnly Property Nascondi_Wizard() As String
            Get
                Return ResourceManager.GetString("Nascondi_Wizard", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a naturale/ventilazione naturale.
        '''</summary>
        Friend ReadOnly Property naturale_ventilazione_naturale() As String
            Get
                Return ResourceManager.GetString("naturale_ventilazione_naturale", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Naevlarix.
        '''</summary>
        Friend ReadOnly Property Naevlarix() As String
            Get
                Return ResourceManager.GetString("Naevlarix", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Negli appunti non è presente nessuna struttura copiata.
        '''</summary>
        Friend ReadOnly Property Negli_appunti_non_è_presente_n() As String
            Get
                Return ResourceManager.GetString("Negli_appunti_non_è_presente_n", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property negozio() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("negozio", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property negozio_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("negozio_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property negozio_off1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("negozio_off1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property negozio_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("negozio_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property negozio_on1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("negozio_on1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Nel calcolo degli apporti interni occorre indicare la potenza termoluce.
        '''</summary>
        Friend ReadOnly Property Nel_calcolo_degli_apporti_inte() As String
            Get
                Return ResourceManager.GetString("Nel_calcolo_degli_apporti_inte", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Nel calcolo della capacità termica interna e delle frazioni di rendiment.
        '''</summary>
        Friend ReadOnly Property Nel_calcolo_della_capacità_ter() As String
            Get
                Return ResourceManager.GetString("Nel_calcolo_della_capacità_ter", resourceCulture)
            End Get
        End Property
    End Module
End Namespace

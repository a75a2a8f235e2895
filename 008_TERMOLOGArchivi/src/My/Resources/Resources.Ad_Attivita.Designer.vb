Option Strict On
Option Explicit On

Imports System

Namespace My.Resources

    Partial Public Module Resources

        Public ReadOnly Property ad_angolo_sporgente_di_due_par2() As String
            Get
                Return ResourceManager.GetString("ad_angolo_sporgente_di_due_par2", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ad_angolo_sporgente_di_due_par3() As String
            Get
                Return ResourceManager.GetString("ad_angolo_sporgente_di_due_par3", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ad_angolo_sporgente_di_due_par4() As String
            Get
                Return ResourceManager.GetString("ad_angolo_sporgente_di_due_par4", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ad_angolo_sporgente_di_due_par5() As String
            Get
                Return ResourceManager.GetString("ad_angolo_sporgente_di_due_par5", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ad_angolo_sporgente_di_due_par6() As String
            Get
                Return ResourceManager.GetString("ad_angolo_sporgente_di_due_par6", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ad_angolo_sporgente_di_due_par7() As String
            Get
                Return ResourceManager.GetString("ad_angolo_sporgente_di_due_par7", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ad_angolo_sporgente_di_due_par8() As String
            Get
                Return ResourceManager.GetString("ad_angolo_sporgente_di_due_par8", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ad_angolo_sporgente_di_due_par9() As String
            Get
                Return ResourceManager.GetString("ad_angolo_sporgente_di_due_par9", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property aeraulico_caldo_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("aeraulico_caldo_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property aeraulico_caldo_16_meta() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("aeraulico_caldo_16_meta", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property aeraulico_caldo_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("aeraulico_caldo_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property aeraulico_caldo2_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("aeraulico_caldo2_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property aeraulico_freddo_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("aeraulico_freddo_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property aeraulico_freddo_16_meta() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("aeraulico_freddo_16_meta", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property aeraulico_ventilazione() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("aeraulico_ventilazione", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Aerotermi_ad_acqua() As String
            Get
                Return ResourceManager.GetString("Aerotermi_ad_acqua", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property aggetti_orizzontali() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("aggetti_orizzontali", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property aggetti_ostacolo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("aggetti_ostacolo", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property aggetti_verticali() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("aggetti_verticali", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property aggetto_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("aggetto_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property aggetto_24_1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("aggetto_24_1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property aggetto_obliquo_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("aggetto_obliquo_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property aggetto_obliquo_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("aggetto_obliquo_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Aggetto_orizzontale() As String
            Get
                Return ResourceManager.GetString("Aggetto_orizzontale", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property aggetto_orizzontali() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("aggetto_orizzontali", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property aggetto_orizzontali_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("aggetto_orizzontali_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property aggetto_verticale() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("aggetto_verticale", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property aggetto_verticale_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("aggetto_verticale_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Aggetto_verticale_destro() As String
            Get
                Return ResourceManager.GetString("Aggetto_verticale_destro", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Aggetto_verticale_sinistro() As String
            Get
                Return ResourceManager.GetString("Aggetto_verticale_sinistro", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property aggiorna_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("aggiorna_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property aggiorna_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("aggiorna_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Aggiorna_l_elenco_degli_allega() As String
            Get
                Return ResourceManager.GetString("Aggiorna_l_elenco_degli_allega", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Aggiorna_l_elenco_degli_oggett() As String
            Get
                Return ResourceManager.GetString("Aggiorna_l_elenco_degli_oggett", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Aggiornamento_delle_strutture() As String
            Get
                Return ResourceManager.GetString("Aggiornamento_delle_strutture", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Aggiunge_un_allegato() As String
            Get
                Return ResourceManager.GetString("Aggiunge_un_allegato", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Aggiunge_una_temperatura_alla_() As String
            Get
                Return ResourceManager.GetString("Aggiunge_una_temperatura_alla_", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Aggiunge_una_temperatura_alla_0() As String
            Get
                Return ResourceManager.GetString("Aggiunge_una_temperatura_alla_0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property aggiungi_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("aggiungi_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property aggiungi_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("aggiungi_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property aggiungi_gruppo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("aggiungi_gruppo", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property aggiungi_livello() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("aggiungi_livello", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property aggiungi_piano_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("aggiungi_piano_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property aggiungi_punto_locale_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("aggiungi_punto_locale_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Aggiungi_un_nuovo_generatore_a() As String
            Get
                Return ResourceManager.GetString("Aggiungi_un_nuovo_generatore_a", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Aggiungi_una_persona_o_impresa() As String
            Get
                Return ResourceManager.GetString("Aggiungi_una_persona_o_impresa", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property aggiungi_utente() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("aggiungi_utente", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Agosto() As String
            Get
                Return ResourceManager.GetString("Agosto", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Aiuto() As String
            Get
                Return ResourceManager.GetString("Aiuto", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Alberghi_e_pensioni() As String
            Get
                Return ResourceManager.GetString("Alberghi_e_pensioni", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property albero_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("albero_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property alert_eventi() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("alert_eventi", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property alert_news() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("alert_news", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property alert_update() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("alert_update", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property alert_webinar() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("alert_webinar", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Alfa_air_coefficiente_di_scamb() As String
            Get
                Return ResourceManager.GetString("Alfa_air_coefficiente_di_scamb", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property allinea_pareti_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("allinea_pareti_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property allinea_sfondo_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("allinea_sfondo_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Alluminio() As String
            Get
                Return ResourceManager.GetString("Alluminio", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Altezza() As String
            Get
                Return ResourceManager.GetString("Altezza", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Altezza_dell_area_apribile() As String
            Get
                Return ResourceManager.GetString("Altezza_dell_area_apribile", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Altezza_in_metri_del_radiatore() As String
            Get
                Return ResourceManager.GetString("Altezza_in_metri_del_radiatore", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Altezza_lorda_in_metri_del_loc() As String
            Get
                Return ResourceManager.GetString("Altezza_lorda_in_metri_del_loc", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Altezza_netta_in_metri_del_loc() As String
            Get
                Return ResourceManager.GetString("Altezza_netta_in_metri_del_loc", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property altre_stampe_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("altre_stampe_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Altro() As String
            Get
                Return ResourceManager.GetString("Altro", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property altro_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("altro_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Amb_confinante() As String
            Get
                Return ResourceManager.GetString("Amb_confinante", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ambiente_100() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ambiente_100", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ambienti_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ambienti_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ampliamento() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ampliamento", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property ampliamento_di_un_edificio_esistente() As String
            Get
                Return ResourceManager.GetString("ampliamento_di_un_edificio_esistente", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Ampliamento_di_un_edificio_esistente_dotato() As String
            Get
                Return ResourceManager.GetString("Ampliamento_di_un_edificio_esistente_dotato", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ampliamento_impianto() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ampliamento_impianto", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property anagrafica() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("anagrafica", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property anagrafica_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("anagrafica_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property anagrafica2() As String
            Get
                Return ResourceManager.GetString("anagrafica2", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Analisi_dei_costi_e_dei_ricavi() As String
            Get
                Return ResourceManager.GetString("Analisi_dei_costi_e_dei_ricavi", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property analizza_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("analizza_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Annulla2() As String
            Get
                Return ResourceManager.GetString("Annulla2", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property aperto_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("aperto_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property apertura() As String
            Get
                Return ResourceManager.GetString("apertura", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property apesmartNew() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("apesmartNew", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property APESmartNuovo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("APESmartNuovo", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Appartamento_0() As String
            Get
                Return ResourceManager.GetString("Appartamento_0", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property appartiene_a_più_di_un_locale() As String
            Get
                Return ResourceManager.GetString("appartiene_a_più_di_un_locale", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ApportiGratuiti() As String
            Get
                Return ResourceManager.GetString("ApportiGratuiti", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Apporto_termico_delle_apparecc() As String
            Get
                Return ResourceManager.GetString("Apporto_termico_delle_apparecc", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Apri() As String
            Get
                Return ResourceManager.GetString("Apri", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property apri_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("apri_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property apri_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("apri_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property apri_chiudi_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("apri_chiudi_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Apri_percorso() As String
            Get
                Return ResourceManager.GetString("Apri_percorso", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property apriechiudi() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("apriechiudi", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Aprile() As String
            Get
                Return ResourceManager.GetString("Aprile", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property archive() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("archive", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property archivi() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("archivi", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Archivio() As String
            Get
                Return ResourceManager.GetString("Archivio", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property archivio_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("archivio_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property archivio_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("archivio_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Archivio_dei_generatori() As String
            Get
                Return ResourceManager.GetString("Archivio_dei_generatori", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Archivio_dei_generatori_nessun() As String
            Get
                Return ResourceManager.GetString("Archivio_dei_generatori_nessun", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Archivio_dei_generatori_un_ele() As String
            Get
                Return ResourceManager.GetString("Archivio_dei_generatori_un_ele", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Archivio_della_relazione_aggio() As String
            Get
                Return ResourceManager.GetString("Archivio_della_relazione_aggio", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Archivio_della_relazione_Dati_() As String
            Get
                Return ResourceManager.GetString("Archivio_della_relazione_Dati_", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Archivio_generale_Dati_climati() As String
            Get
                Return ResourceManager.GetString("Archivio_generale_Dati_climati", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property archivio_nuovo_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("archivio_nuovo_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property ARCHIVIO_RADIATORI_Inserimento() As String
            Get
                Return ResourceManager.GetString("ARCHIVIO_RADIATORI_Inserimento", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ARCHIVIO_RADIATORI_Modifica_el() As String
            Get
                Return ResourceManager.GetString("ARCHIVIO_RADIATORI_Modifica_el", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Area_m() As String
            Get
                Return ResourceManager.GetString("Area_m", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ascensore_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ascensore_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ascensore_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ascensore_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property assistenza_pannel() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("assistenza_pannel", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property assistenza2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("assistenza2", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ATTACCOALLAPARETE() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ATTACCOALLAPARETE", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property AttachmentHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AttachmentHS", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Attention() As String
            Get
                Return ResourceManager.GetString("Attention", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Attenzione() As String
            Get
                Return ResourceManager.GetString("Attenzione", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Attenzione_alcuni_pannelli_non() As String
            Get
                Return ResourceManager.GetString("Attenzione_alcuni_pannelli_non", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Attenzione_C_è_un_incongruenza() As String
            Get
                Return ResourceManager.GetString("Attenzione_C_è_un_incongruenza", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Attenzione_devi_digitare_la_tu() As String
            Get
                Return ResourceManager.GetString("Attenzione_devi_digitare_la_tu", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Attenzione_devi_specificare_un() As String
            Get
                Return ResourceManager.GetString("Attenzione_devi_specificare_un", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Attenzione_esiste_già_una_stru() As String
            Get
                Return ResourceManager.GetString("Attenzione_esiste_già_una_stru", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Attenzione_hai_selezionato_un_() As String
            Get
                Return ResourceManager.GetString("Attenzione_hai_selezionato_un_", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Attenzione_i_dati_che_hai_modi() As String
            Get
                Return ResourceManager.GetString("Attenzione_i_dati_che_hai_modi", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Attenzione_il_carico_ai_radiat() As String
            Get
                Return ResourceManager.GetString("Attenzione_il_carico_ai_radiat", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Attenzione_il_valore_dell_appo() As String
            Get
                Return ResourceManager.GetString("Attenzione_il_valore_dell_appo", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Attenzione_l_area_dei_pannelli() As String
            Get
                Return ResourceManager.GetString("Attenzione_l_area_dei_pannelli", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Attenzione_l_area_dei_pannelli0() As String
            Get
                Return ResourceManager.GetString("Attenzione_l_area_dei_pannelli0", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Attenzione_l_eliminazione_del_() As String
            Get
                Return ResourceManager.GetString("Attenzione_l_eliminazione_del_", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Attenzione_Modificando_il_tipo() As String
            Get
                Return ResourceManager.GetString("Attenzione_Modificando_il_tipo", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Attenzione_non_hai_indicato_l_() As String
            Get
                Return ResourceManager.GetString("Attenzione_non_hai_indicato_l_", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Attenzione_non_puoi_scaricare_() As String
            Get
                Return ResourceManager.GetString("Attenzione_non_puoi_scaricare_", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Attenzione_non_riesco_a_creare() As String
            Get
                Return ResourceManager.GetString("Attenzione_non_riesco_a_creare", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Attenzione_non_riesco_a_creare0() As String
            Get
                Return ResourceManager.GetString("Attenzione_non_riesco_a_creare0", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Attenzione_non_riesco_a_legger() As String
            Get
                Return ResourceManager.GetString("Attenzione_non_riesco_a_legger", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Attenzione_non_riesco_ad_otten() As String
            Get
                Return ResourceManager.GetString("Attenzione_non_riesco_ad_otten", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Attenzione_non_trovo_l_archivi() As String
            Get
                Return ResourceManager.GetString("Attenzione_non_trovo_l_archivi", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Attenzione_per_usare_questa_fu() As String
            Get
                Return ResourceManager.GetString("Attenzione_per_usare_questa_fu", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ATTENZIONE0() As String
            Get
                Return ResourceManager.GetString("ATTENZIONE0", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property AttenzioneNonTrovo() As String
            Get
                Return ResourceManager.GetString("AttenzioneNonTrovo", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Attivita_Altro() As String
            Get
                Return ResourceManager.GetString("Attivita_Altro", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Attività_in_piedi_commesso_lav() As String
            Get
                Return ResourceManager.GetString("Attività_in_piedi_commesso_lav", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Attività_in_piedi_compere_labo() As String
            Get
                Return ResourceManager.GetString("Attività_in_piedi_compere_labo", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Attività_moderata_lavoro_pesan() As String
            Get
                Return ResourceManager.GetString("Attività_moderata_lavoro_pesan", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Attività_scolastiche() As String
            Get
                Return ResourceManager.GetString("Attività_scolastiche", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Attività_sedentaria_ufficio_ca() As String
            Get
                Return ResourceManager.GetString("Attività_sedentaria_ufficio_ca", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Attività_sportive() As String
            Get
                Return ResourceManager.GetString("Attività_sportive", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property AttivitaCarrier_1() As String
            Get
                Return ResourceManager.GetString("AttivitaCarrier_1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property AttivitaCarrier_2() As String
            Get
                Return ResourceManager.GetString("AttivitaCarrier_2", resourceCulture)
            End Get
        End Property
    End Module
End Namespace

Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  Classe di risorse fortemente tipizzata per la ricerca di stringhe localizzate e così via.
    '''</summary>
    Partial Public Module Resources

        Public ReadOnly Property Importazione_effettuata() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Importazione_effettuata", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Importazione_effettuata_con_al() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Importazione_effettuata_con_al", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Importazione_in_corso() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Importazione_in_corso", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Importazione_in_corso_di() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Importazione_in_corso_di", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property In_archivio_è_già_presente_un_() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("In_archivio_è_già_presente_un_", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property In_archivio_è_già_presente_un_0() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("In_archivio_è_già_presente_un_0", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property In_archivio_è_già_presente_un_1() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("In_archivio_è_già_presente_un_1", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property In_archivio_è_già_presente_una() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("In_archivio_è_già_presente_una", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property In_archivio_è_già_presente_una0() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("In_archivio_è_già_presente_una0", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property In_archivio_esiste_già_un_impr() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("In_archivio_esiste_già_un_impr", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property In_archivio_esiste_un_omonimo() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("In_archivio_esiste_un_omonimo", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property In_assenza_di_informazioni_più() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("In_assenza_di_informazioni_più", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property In_assenza_di_informazioni_più0() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("In_assenza_di_informazioni_più0", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property In_assenza_di_informazioni_più1() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("In_assenza_di_informazioni_più1", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property In_caso_di_superfici_vetrate_a() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("In_caso_di_superfici_vetrate_a", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property In_questo_momento_il_servizio_() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("In_questo_momento_il_servizio_", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property incentivi_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetObject("incentivi_16", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Incentivo_sui_costi_iniziali_d() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Incentivo_sui_costi_iniziali_d", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property incentivo_verifica_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetObject("incentivo_verifica_24", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Inclinata() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Inclinata", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property incolla() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetObject("incolla", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Indica_se_il_materiale_è_da_ri() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Indica_se_il_materiale_è_da_ri", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Indica_se_il_materiale_provien() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Indica_se_il_materiale_provien", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Indice_di_riciclabilità_del_ma() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Indice_di_riciclabilità_del_ma", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Indirizzo_email_non_presente() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Indirizzo_email_non_presente", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Indirizzo_email_non_presente_o() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Indirizzo_email_non_presente_o", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Indirizzo_web_non_presente_o_n() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Indirizzo_web_non_presente_o_n", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property info_161() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetObject("info_161", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property info_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetObject("info_24", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property info_pdf_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetObject("info_pdf_16", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property info_red() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetObject("info_red", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property info_sx() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetObject("info_sx", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Inizia_un_nuovo_impianto() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Inizia_un_nuovo_impianto", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Inizia_un_nuovo_libretto_di_im() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Inizia_un_nuovo_libretto_di_im", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Inizia_un_nuovo_progetto_di_ca() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Inizia_un_nuovo_progetto_di_ca", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Inizia_un_nuovo_progetto_di_co() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Inizia_un_nuovo_progetto_di_co", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Inizia_un_nuovo_progetto_di_re() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Inizia_un_nuovo_progetto_di_re", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Inizia_un_nuovo_progetto_estiv() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Inizia_un_nuovo_progetto_estiv", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Inizia_un_nuovo_progetto_INAIL() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Inizia_un_nuovo_progetto_INAIL", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Inizia_una_nuova_certificazion() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Inizia_una_nuova_certificazion", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Inizia_una_nuova_certificazion0() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Inizia_una_nuova_certificazion0", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Inizia_una_nuova_diagnosi_ener() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Inizia_una_nuova_diagnosi_ener", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Inizia_una_nuova_relazione_di_() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Inizia_una_nuova_relazione_di_", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Inserire_il_nome_del_modello() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Inserire_il_nome_del_modello", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Inserire_il_nome_del_produttor() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Inserire_il_nome_del_produttor", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Inserire_un_valore_numerico_pe() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Inserire_un_valore_numerico_pe", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Inserire_un_valore_numerico_pe0() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Inserire_un_valore_numerico_pe0", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Inserire_un_valore_numerico_pe1() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Inserire_un_valore_numerico_pe1", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Inserire_un_valore_numerico_pe2() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Inserire_un_valore_numerico_pe2", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Inserire_un_valore_numerico_pe3() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Inserire_un_valore_numerico_pe3", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Inserire_un_valore_numerico_pe4() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Inserire_un_valore_numerico_pe4", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Inserire_un_valore_numerico_pe5() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Inserire_un_valore_numerico_pe5", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Inserire_un_valore_numerico_pe6() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Inserire_un_valore_numerico_pe6", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Inserire_un_valore_numerico_pe7() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Inserire_un_valore_numerico_pe7", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Inserire_un_valore_numerico_pe8() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Inserire_un_valore_numerico_pe8", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property inserito_da() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("inserito_da", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Installazione_di_pannelli_sola() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Installazione_di_pannelli_sola", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Installazione_valvole_di_termo() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Installazione_valvole_di_termo", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Insufficiente_Realizzazione_pr() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Insufficiente_Realizzazione_pr", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property int_a_T_interna_dell_aria() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("int_a_T_interna_dell_aria", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property int_op_T_interna_operante() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("int_op_T_interna_operante", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property int_rm_T_interna_media_radiant() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("int_rm_T_interna_media_radiant", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Interfaccia() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Interfaccia", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property internal_gains() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("internal_gains", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Interno() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Interno", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property INTERNO0() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("INTERNO0", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Intero_edificio() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Intero_edificio", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property intervento_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetObject("intervento_24", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Intervento_sui_serramenti() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Intervento_sui_serramenti", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Intervento_sulle_strutture_opa() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Intervento_sulle_strutture_opa", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property inverno() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("inverno", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property involucro_35() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetObject("involucro_35", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Irradianza() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Irradianza", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Irradiazione_solare_giornalier() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Irradiazione_solare_giornalier", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Irradiazione_solare_giornalier0() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Irradiazione_solare_giornalier0", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Irradiazione_solare_giornalier1() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Irradiazione_solare_giornalier1", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Irradiazione_solare_giornalier2() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Irradiazione_solare_giornalier2", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Irradiazione_solare_giornalier3() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Irradiazione_solare_giornalier3", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Irradiazione_solare_giornalier4() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Irradiazione_solare_giornalier4", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Irradiazione_solare_giornalier5() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Irradiazione_solare_giornalier5", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Isol_Radiazione_solare() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Isol_Radiazione_solare", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Isolamento_con_spessori_confor() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Isolamento_con_spessori_confor", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Isolamento_discreto_di_spessor() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Isolamento_discreto_di_spessor", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Isolamento_insufficiente_grave() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Isolamento_insufficiente_grave", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Isolamento_medio_con_materiali() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Isolamento_medio_con_materiali", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Isolamento_scadente_o_inesiste() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Isolamento_scadente_o_inesiste", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property isolata_dall_esterno_serrament() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("isolata_dall_esterno_serrament", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property isolata_dall_esterno_serrament0() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("isolata_dall_esterno_serrament0", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property isolata_dall_esterno_serrament1() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("isolata_dall_esterno_serrament1", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property isolata_dall_esterno_serrament2() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("isolata_dall_esterno_serrament2", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property isolata_dall_inteno_serramento() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("isolata_dall_inteno_serramento", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property isolata_dall_interno_serrament() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("isolata_dall_interno_serrament", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property isolata_dall_interno_serrament0() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("isolata_dall_interno_serrament0", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property isolata_dall_interno_serrament1() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("isolata_dall_interno_serrament1", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property isolata_dall_interno_serrament2() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("isolata_dall_interno_serrament2", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property isolata_esternamente() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("isolata_esternamente", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property isolata_in_mezzeria_serramento() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("isolata_in_mezzeria_serramento", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property isolata_in_mezzeria_serramento0() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("isolata_in_mezzeria_serramento0", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property isolata_in_mezzeria_serramento1() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("isolata_in_mezzeria_serramento1", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property isolata_in_mezzeria_serramento2() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("isolata_in_mezzeria_serramento2", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property isolata_in_mezzeria_serramento3() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("isolata_in_mezzeria_serramento3", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property isolata_in_mezzeria_serramento4() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("isolata_in_mezzeria_serramento4", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property isolata_internamente() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("isolata_internamente", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ita1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetObject("ita1", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ko() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetObject("ko", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property L_accesso_e_l_uso_della_cloud_() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("L_accesso_e_l_uso_della_cloud_", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property L_aggetto_orizzontale() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("L_aggetto_orizzontale", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property L_aggetto_verticale() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("L_aggetto_verticale", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property L_anagrafica() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("L_anagrafica", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property L_elemento_non_è_stato_selezio() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("L_elemento_non_è_stato_selezio", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property L_eliminazione_del_materiale_è() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("L_eliminazione_del_materiale_è", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property L_email_o_la_password_sono_err() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("L_email_o_la_password_sono_err", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property L_indirizzo_e_mail_non_è_corre() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("L_indirizzo_e_mail_non_è_corre", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property L_oggetto_selezionato_può_esse() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("L_oggetto_selezionato_può_esse", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property L_oggetto_selezionato_può_esse0() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("L_oggetto_selezionato_può_esse0", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property L_ostacolo() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("L_ostacolo", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property L_utente() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("L_utente", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property La_cartella() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("La_cartella", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property La_copia_di_sicurezza_è_conser() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("La_copia_di_sicurezza_è_conser", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property La_duplicazione_non_è_riuscita() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("La_duplicazione_non_è_riuscita", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property La_lista_è_vuota() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("La_lista_è_vuota", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property La_marca_è_necessaria() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("La_marca_è_necessaria", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property La_modifica_della_tipologia_de() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("La_modifica_della_tipologia_de", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property La_partita_iva_deve_avere_11_c() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("La_partita_iva_deve_avere_11_c", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property la_partita_IVA_è_obbligatoria() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("la_partita_IVA_è_obbligatoria", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property la_password_deve_essere_compos() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("la_password_deve_essere_compos", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property La_password_ripetuta_non_è_ugu() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("La_password_ripetuta_non_è_ugu", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property La_potenza_degli_ausiliari_non() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("La_potenza_degli_ausiliari_non", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property La_ragione_sociale_è_obbligato() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("La_ragione_sociale_è_obbligato", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property La_serie_indicata_non_può_esse() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("La_serie_indicata_non_può_esse", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property La_serie_non_può_essere_elimin() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("La_serie_non_può_essere_elimin", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property La_struttura() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("La_struttura", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property La_struttura_selezionata_è_già() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("La_struttura_selezionata_è_già", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property La_superficie_dei_pannelli_sol() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("La_superficie_dei_pannelli_sol", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property La_superficie_dei_pannelli_sol0() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("La_superficie_dei_pannelli_sol0", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property La_temperatura_che_vuoi_aggiun() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("La_temperatura_che_vuoi_aggiun", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property La_temperatura_di_0_T_1_sembra() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("La_temperatura_di_0_T_1_sembra", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property La_trasmittanza_U_non_può_esse() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("La_trasmittanza_U_non_può_esse", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property La_zona_confinante() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("La_zona_confinante", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property lampadina() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetObject("lampadina", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property LandscapeHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetObject("LandscapeHS", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Larghezza_in_metri_del_radiato() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Larghezza_in_metri_del_radiato", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Legenda_delle_colonne() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Legenda_delle_colonne", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property legenda_motore_ENG() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetObject("legenda_motore_ENG", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property legenda_statistica_orario() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetObject("legenda_statistica_orario", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Legno() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Legno", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Lettura_e_ripristino_files_del() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Lettura_e_ripristino_files_del", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property licenza_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetObject("licenza_24", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Limiti() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Limiti", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property limiti_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetObject("limiti_16", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property linea1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetObject("linea1", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property livello() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("livello", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property livello_opzioni_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetObject("livello_opzioni_16", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Lo_strato_0_di_materiale_ha_un() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Lo_strato_0_di_materiale_ha_un", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Lo_strato_0_non_ha_un_valore_v() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Lo_strato_0_non_ha_un_valore_v", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Lo_strato_0_si_sovrappone_allo() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Lo_strato_0_si_sovrappone_allo", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Locale() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Locale", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property locale_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetObject("locale_16", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Locale_ad_uso_collettivo() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Locale_ad_uso_collettivo", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Locale_interno_alla_zona() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Locale_interno_alla_zona", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Locale_uso_comune() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Locale_uso_comune", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property LOCALE_USO_COMUNE0() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("LOCALE_USO_COMUNE0", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property LOCALE0() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("LOCALE0", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Locale1() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Locale1", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property locale2_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetObject("locale2_16", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Locali() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Locali", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property locali_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetObject("locali_24", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property LOCALI_USO_COMUNE() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("LOCALI_USO_COMUNE", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Località_di_riferimento_identi() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Località_di_riferimento_identi", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property localizza_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetObject("localizza_16", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Locazione() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Locazione", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property lock_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetObject("lock_16", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property logo_comune() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetObject("logo_comune", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property logo_ecobonus() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetObject("logo_ecobonus", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property logo_logical_ts_splash() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetObject("logo_logical_ts_splash", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property logo_TRM_20() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetObject("logo_TRM_20", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Luglio() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Luglio", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property lun() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("lun", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Lunghezza_del_tubo_in_ingresso() As String
            Get
                Return Global.TERMOLOG.Archivi.My.Resources.Resources.ResourceManager.GetString("Lunghezza_del_tubo_in_ingresso", Global.TERMOLOG.Archivi.My.Resources.Resources.resourceCulture)
            End Get
        End Property
    End Module
End Namespace

Option Strict On
Option Explicit On


Namespace My.Resources

    '''<summary>
    '''  Classe di risorse fortemente tipizzata per la ricerca di stringhe localizzate e così via.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Public Partial Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Restituisce l'istanza di ResourceManager nella cache utilizzata da questa classe.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Public ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("TERMOLOG.Archivi.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Esegue l'override della proprietà CurrentUICulture del thread corrente per tutte le
        '''  risorse eseguendo la ricerca utilizzando la classe di risorse fortemente tipizzata.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Public Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _0_giorni() As String
            Get
                Return ResourceManager.GetString("_0_giorni", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property _007_PrintView_16x16_72() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_007_PrintView_16x16_72", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property _023_Tip_16x16_72() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_023_Tip_16x16_72", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _1_stella() As String
            Get
                Return ResourceManager.GetString("_1_stella", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _10_W_m_k_per_tubazione_corren() As String
            Get
                Return ResourceManager.GetString("_10_W_m_k_per_tubazione_corren", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property _112_RightArrowLong_Grey_16x16_72() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_112_RightArrowLong_Grey_16x16_72", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property _16_locale_aut() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_16_locale_aut", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property _16_locale_aut_dxf() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_16_locale_aut_dxf", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property _16_locale_nn_risc() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_16_locale_nn_risc", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property _16_lucernaio() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_16_lucernaio", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property _16_pan() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_16_pan", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _2_stelle() As String
            Get
                Return ResourceManager.GetString("_2_stelle", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property _24_acs() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_24_acs", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property _24_impianto_generale() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_24_impianto_generale", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property _24_orienta() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_24_orienta", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property _24_pan() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_24_pan", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property _2D_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_2D_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property _2D_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_2D_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _3_stelle() As String
            Get
                Return ResourceManager.GetString("_3_stelle", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property _3D_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_3D_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property _3D_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_3D_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property _3D_opzioni_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_3D_opzioni_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _4_stelle() As String
            Get
                Return ResourceManager.GetString("_4_stelle", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _4_W_m_k_per_tubazione_corrent() As String
            Get
                Return ResourceManager.GetString("_4_W_m_k_per_tubazione_corrent", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property _720020() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_720020", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _a() As String
            Get
                Return ResourceManager.GetString("_a", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _ai_DM_11_03_2008_26_01_2010() As String
            Get
                Return ResourceManager.GetString("_ai_DM_11_03_2008_26_01_2010", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _al_decreto_311_allegato_C() As String
            Get
                Return ResourceManager.GetString("_al_decreto_311_allegato_C", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _al_decreto_regione_Lombardia_() As String
            Get
                Return ResourceManager.GetString("_al_decreto_regione_Lombardia_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _al_DPP_n_11_13_2009() As String
            Get
                Return ResourceManager.GetString("_al_DPP_n_11_13_2009", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _al_R_R_n_1_del_22_01_2009() As String
            Get
                Return ResourceManager.GetString("_al_R_R_n_1_del_22_01_2009", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _al_RR_n_10_del_10_02_2010() As String
            Get
                Return ResourceManager.GetString("_al_RR_n_10_del_10_02_2010", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _al_RR_n_17_R_del_25_02_2010() As String
            Get
                Return ResourceManager.GetString("_al_RR_n_17_R_del_25_02_2010", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _all_archivio() As String
            Get
                Return ResourceManager.GetString("_all_archivio", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _alla_delibera_giunta_regional() As String
            Get
                Return ResourceManager.GetString("_alla_delibera_giunta_regional", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _alle_ore() As String
            Get
                Return ResourceManager.GetString("_alle_ore", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _archivio_generale_Termolog_md() As String
            Get
                Return ResourceManager.GetString("_archivio_generale_Termolog_md", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _archivio_impianti_Impianti_md() As String
            Get
                Return ResourceManager.GetString("_archivio_impianti_Impianti_md", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _archivio_testi_Testi_mdb() As String
            Get
                Return ResourceManager.GetString("_archivio_testi_Testi_mdb", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _archivio_web_Web_mdb() As String
            Get
                Return ResourceManager.GetString("_archivio_web_Web_mdb", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _b_Downloads_b() As String
            Get
                Return ResourceManager.GetString("_b_Downloads_b", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _C() As String
            Get
                Return ResourceManager.GetString("_C", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _C_Escursione_media_giornalier() As String
            Get
                Return ResourceManager.GetString("_C_Escursione_media_giornalier", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _caratteri() As String
            Get
                Return ResourceManager.GetString("_caratteri", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _che_hai_specificato() As String
            Get
                Return ResourceManager.GetString("_che_hai_specificato", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _Comune_di_TORINO() As String
            Get
                Return ResourceManager.GetString("_Comune_di_TORINO", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _Comune_di_TRENTO() As String
            Get
                Return ResourceManager.GetString("_Comune_di_TRENTO", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _Comune_di_ubicazione_dell_edi() As String
            Get
                Return ResourceManager.GetString("_Comune_di_ubicazione_dell_edi", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _dato_non_presente() As String
            Get
                Return ResourceManager.GetString("_dato_non_presente", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _del_certificato() As String
            Get
                Return ResourceManager.GetString("_del_certificato", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _del_COP_in_funzione_del_fatto() As String
            Get
                Return ResourceManager.GetString("_del_COP_in_funzione_del_fatto", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _del_GUE_in_funzione_del_fatto() As String
            Get
                Return ResourceManager.GetString("_del_GUE_in_funzione_del_fatto", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _del_modello() As String
            Get
                Return ResourceManager.GetString("_del_modello", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _del_nome() As String
            Get
                Return ResourceManager.GetString("_del_nome", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _del_nome_del_combustibile() As String
            Get
                Return ResourceManager.GetString("_del_nome_del_combustibile", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _del_produttore() As String
            Get
                Return ResourceManager.GetString("_del_produttore", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _dell_archivio() As String
            Get
                Return ResourceManager.GetString("_dell_archivio", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _dell_area_del_serramento_per_() As String
            Get
                Return ResourceManager.GetString("_dell_area_del_serramento_per_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _della_descrizione() As String
            Get
                Return ResourceManager.GetString("_della_descrizione", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _della_filettatura() As String
            Get
                Return ResourceManager.GetString("_della_filettatura", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _Densità() As String
            Get
                Return ResourceManager.GetString("_Densità", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _devono_essere_0_Controlla_la_() As String
            Get
                Return ResourceManager.GetString("_devono_essere_0_Controlla_la_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _devono_essere_maggiori_di_0_C() As String
            Get
                Return ResourceManager.GetString("_devono_essere_maggiori_di_0_C", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _devono_essere_minori_di_10() As String
            Get
                Return ResourceManager.GetString("_devono_essere_minori_di_10", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _e_alla_colonna_n() As String
            Get
                Return ResourceManager.GetString("_e_alla_colonna_n", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _è_marcata_come_non_sostituibi() As String
            Get
                Return ResourceManager.GetString("_è_marcata_come_non_sostituibi", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _e_sostituzione_dell_impianto_() As String
            Get
                Return ResourceManager.GetString("_e_sostituzione_dell_impianto_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _elementi() As String
            Get
                Return ResourceManager.GetString("_elementi", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _elementi_precedenti() As String
            Get
                Return ResourceManager.GetString("_elementi_precedenti", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _elementi_trovati_in_archivio() As String
            Get
                Return ResourceManager.GetString("_elementi_trovati_in_archivio", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _Elenco_dei_generatori_che_con() As String
            Get
                Return ResourceManager.GetString("_Elenco_dei_generatori_che_con", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _eliminata_dalle_strutture_dis() As String
            Get
                Return ResourceManager.GetString("_eliminata_dalle_strutture_dis", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _Error() As String
            Get
                Return ResourceManager.GetString("_Error", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _errore_durante_l_importazione() As String
            Get
                Return ResourceManager.GetString("_errore_durante_l_importazione", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _Formazione_di_condensa() As String
            Get
                Return ResourceManager.GetString("_Formazione_di_condensa", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _ha_un_area_grafica_nulla_non_() As String
            Get
                Return ResourceManager.GetString("_ha_un_area_grafica_nulla_non_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _ha_un_area_nulla_non_posso_de() As String
            Get
                Return ResourceManager.GetString("_ha_un_area_nulla_non_posso_de", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _ha_valori_di_z_più_grandi_di_() As String
            Get
                Return ResourceManager.GetString("_ha_valori_di_z_più_grandi_di_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _il() As String
            Get
                Return ResourceManager.GetString("_il", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _Il_metodo_F_CHART_potrebbe_no0() As String
            Get
                Return ResourceManager.GetString("_Il_metodo_F_CHART_potrebbe_no0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _interseca_se_stesso_o_deve_es() As String
            Get
                Return ResourceManager.GetString("_interseca_se_stesso_o_deve_es", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _invece_dei_limiti_della_Norma() As String
            Get
                Return ResourceManager.GetString("_invece_dei_limiti_della_Norma", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _L_infittimento_specificato_è_() As String
            Get
                Return ResourceManager.GetString("_L_infittimento_specificato_è_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _La_potenza_richiesta_è_già_fo() As String
            Get
                Return ResourceManager.GetString("_La_potenza_richiesta_è_già_fo", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _La_quantità_di_condensa_è_sup() As String
            Get
                Return ResourceManager.GetString("_La_quantità_di_condensa_è_sup", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _Lambda() As String
            Get
                Return ResourceManager.GetString("_Lambda", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _Lana_di_roccia_0_06_W_mK() As String
            Get
                Return ResourceManager.GetString("_Lana_di_roccia_0_06_W_mK", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _Lana_di_vetro_massa_volumica_() As String
            Get
                Return ResourceManager.GetString("_Lana_di_vetro_massa_volumica_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _Lana_di_vetro_massa_volumica_0() As String
            Get
                Return ResourceManager.GetString("_Lana_di_vetro_massa_volumica_0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _Lo_strato_0_di_materiale_ha_a() As String
            Get
                Return ResourceManager.GetString("_Lo_strato_0_di_materiale_ha_a", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _Lo_strato_0_ha_un_valore_di_c() As String
            Get
                Return ResourceManager.GetString("_Lo_strato_0_ha_un_valore_di_c", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _Magg() As String
            Get
                Return ResourceManager.GetString("_Magg", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _Mancano_le_informazioni_neces() As String
            Get
                Return ResourceManager.GetString("_Mancano_le_informazioni_neces", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _Mancano_le_informazioni_per_c() As String
            Get
                Return ResourceManager.GetString("_Mancano_le_informazioni_per_c", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _Mancano_le_informazioni_per_c0() As String
            Get
                Return ResourceManager.GetString("_Mancano_le_informazioni_per_c0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _Materiali_espansi_organici_a_() As String
            Get
                Return ResourceManager.GetString("_Materiali_espansi_organici_a_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _modificato() As String
            Get
                Return ResourceManager.GetString("_modificato", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _nel_nome_del_comune() As String
            Get
                Return ResourceManager.GetString("_nel_nome_del_comune", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _nel_nome_del_generatore() As String
            Get
                Return ResourceManager.GetString("_nel_nome_del_generatore", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _nell_archivio() As String
            Get
                Return ResourceManager.GetString("_nell_archivio", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _New() As String
            Get
                Return ResourceManager.GetString("_New", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _non_appartiene_alla_regione() As String
            Get
                Return ResourceManager.GetString("_non_appartiene_alla_regione", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _non_dimensionabile_Impongo_il() As String
            Get
                Return ResourceManager.GetString("_non_dimensionabile_Impongo_il", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _non_è_utilizzata() As String
            Get
                Return ResourceManager.GetString("_non_è_utilizzata", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _non_esiste_o_non_è_accessibil() As String
            Get
                Return ResourceManager.GetString("_non_esiste_o_non_è_accessibil", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _non_può_essere_nullo_o_negati() As String
            Get
                Return ResourceManager.GetString("_non_può_essere_nullo_o_negati", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _non_risulta_corretto() As String
            Get
                Return ResourceManager.GetString("_non_risulta_corretto", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _orizzontale() As String
            Get
                Return ResourceManager.GetString("_orizzontale", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _Perm_0_49() As String
            Get
                Return ResourceManager.GetString("_Perm_0_49", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _Perm_50_100() As String
            Get
                Return ResourceManager.GetString("_Perm_50_100", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _più_recente() As String
            Get
                Return ResourceManager.GetString("_più_recente", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _Poliuretano_espanso_preformat() As String
            Get
                Return ResourceManager.GetString("_Poliuretano_espanso_preformat", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _presenti_in_archivio() As String
            Get
                Return ResourceManager.GetString("_presenti_in_archivio", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _prima_del_recupero_di_una_cop() As String
            Get
                Return ResourceManager.GetString("_prima_del_recupero_di_una_cop", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _prima_della_lettura_del_pacch() As String
            Get
                Return ResourceManager.GetString("_prima_della_lettura_del_pacch", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _prima_della_rigenerazione_del() As String
            Get
                Return ResourceManager.GetString("_prima_della_rigenerazione_del", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _Produttore() As String
            Get
                Return ResourceManager.GetString("_Produttore", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _relazione() As String
            Get
                Return ResourceManager.GetString("_relazione", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _Rimangono_ancora() As String
            Get
                Return ResourceManager.GetString("_Rimangono_ancora", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _risulta_essere_già_registrato() As String
            Get
                Return ResourceManager.GetString("_risulta_essere_già_registrato", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _risulta_già_presente_in_archi() As String
            Get
                Return ResourceManager.GetString("_risulta_già_presente_in_archi", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _sistema_di_produzione_combina() As String
            Get
                Return ResourceManager.GetString("_sistema_di_produzione_combina", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _sistema_di_produzione_di_acqu() As String
            Get
                Return ResourceManager.GetString("_sistema_di_produzione_di_acqu", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _sistema_di_produzione_di_raff() As String
            Get
                Return ResourceManager.GetString("_sistema_di_produzione_di_raff", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _sistema_di_produzione_di_risc() As String
            Get
                Return ResourceManager.GetString("_sistema_di_produzione_di_risc", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _sistema_di_produzione_ibrido() As String
            Get
                Return ResourceManager.GetString("_sistema_di_produzione_ibrido", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _sistema_di_produzione_trigen() As String
            Get
                Return ResourceManager.GetString("_sistema_di_produzione_trigen", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _step() As String
            Get
                Return ResourceManager.GetString("_step", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _struttura_già_presente_in_arc() As String
            Get
                Return ResourceManager.GetString("_struttura_già_presente_in_arc", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _totale() As String
            Get
                Return ResourceManager.GetString("_totale", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _un_utente() As String
            Get
                Return ResourceManager.GetString("_un_utente", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _utenti() As String
            Get
                Return ResourceManager.GetString("_utenti", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property _Zona0() As String
            Get
                Return ResourceManager.GetString("_Zona0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property A_doppia_falda_spiovente_singo() As String
            Get
                Return ResourceManager.GetString("A_doppia_falda_spiovente_singo", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property A_falda_spiovente_singola() As String
            Get
                Return ResourceManager.GetString("A_falda_spiovente_singola", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Abbandonare_i_dati_inseriti() As String
            Get
                Return ResourceManager.GetString("Abbandonare_i_dati_inseriti", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Abbandonare_le_modifiche() As String
            Get
                Return ResourceManager.GetString("Abbandonare_le_modifiche", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Abbandoni_le_modifiche_al_grup() As String
            Get
                Return ResourceManager.GetString("Abbandoni_le_modifiche_al_grup", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property abbonamento() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("abbonamento", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property abbonamento_over() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("abbonamento_over", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ABCD() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ABCD", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Abilita_ricondivisione() As String
            Get
                Return ResourceManager.GetString("Abilita_ricondivisione", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property accedi() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("accedi", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property accedi_bianco() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("accedi_bianco", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property accedi_grande() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("accedi_grande", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Accensione() As String
            Get
                Return ResourceManager.GetString("Accensione", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Acciaio_e_muratura() As String
            Get
                Return ResourceManager.GetString("Acciaio_e_muratura", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Acciaio_e_pannelli_prefabbricati() As String
            Get
                Return ResourceManager.GetString("Acciaio_e_pannelli_prefabbricati", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Acciaio_e_vetro() As String
            Get
                Return ResourceManager.GetString("Acciaio_e_vetro", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property account_bar() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("account_bar", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Accumulo() As String
            Get
                Return ResourceManager.GetString("Accumulo", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property accumulo_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("accumulo_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property accumulo_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("accumulo_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property accumulo_42() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("accumulo_42", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property acs_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("acs_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property acs_generazione16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("acs_generazione16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ACS_TV() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ACS_TV", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property acs3_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("acs3_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property acu() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("acu", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property ad_angolo_rientrante_di_due_pa() As String
            Get
                Return ResourceManager.GetString("ad_angolo_rientrante_di_due_pa", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property ad_angolo_rientrante_di_due_pa0() As String
            Get
                Return ResourceManager.GetString("ad_angolo_rientrante_di_due_pa0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property ad_angolo_rientrante_di_due_pa1() As String
            Get
                Return ResourceManager.GetString("ad_angolo_rientrante_di_due_pa1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property ad_angolo_rientrante_di_due_pa2() As String
            Get
                Return ResourceManager.GetString("ad_angolo_rientrante_di_due_pa2", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property ad_angolo_rientrante_di_due_pa3() As String
            Get
                Return ResourceManager.GetString("ad_angolo_rientrante_di_due_pa3", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property ad_angolo_rientrante_di_due_pa4() As String
            Get
                Return ResourceManager.GetString("ad_angolo_rientrante_di_due_pa4", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property ad_angolo_rientrante_di_due_pa5() As String
            Get
                Return ResourceManager.GetString("ad_angolo_rientrante_di_due_pa5", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property ad_angolo_rientrante_di_due_pa6() As String
            Get
                Return ResourceManager.GetString("ad_angolo_rientrante_di_due_pa6", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property ad_angolo_rientrante_di_due_pa7() As String
            Get
                Return ResourceManager.GetString("ad_angolo_rientrante_di_due_pa7", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property ad_angolo_rientrante_di_due_pa8() As String
            Get
                Return ResourceManager.GetString("ad_angolo_rientrante_di_due_pa8", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property ad_angolo_rientrante_di_due_pa9() As String
            Get
                Return ResourceManager.GetString("ad_angolo_rientrante_di_due_pa9", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property ad_angolo_sporgente_di_due_par() As String
            Get
                Return ResourceManager.GetString("ad_angolo_sporgente_di_due_par", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property ad_angolo_sporgente_di_due_par0() As String
            Get
                Return ResourceManager.GetString("ad_angolo_sporgente_di_due_par0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property ad_angolo_sporgente_di_due_par1() As String
            Get
                Return ResourceManager.GetString("ad_angolo_sporgente_di_due_par1", resourceCulture)
            End Get
        End Property

    End Module
End Namespace

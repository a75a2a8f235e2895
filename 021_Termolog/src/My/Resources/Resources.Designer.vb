Namespace My.Resources
    
    '''<summary>
    '''  Classe di risorse fortemente tipizzata per la ricerca di stringhe localizzate e così via.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Partial Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Restituisce l'istanza di ResourceManager nella cache utilizzata da questa classe.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Termolog.Resources", GetType(Resources).Assembly)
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
        
        Friend ReadOnly Property _0_l_ambiente_di_transito_1_no() As String
            Get
                Return ResourceManager.GetString("_0_l_ambiente_di_transito_1_no", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _0_strutture() As String
            Get
                Return ResourceManager.GetString("_0_strutture", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _01_finestra() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_01_finestra", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _01_finestra_o() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_01_finestra_o", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _02_finestra() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_02_finestra", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _02_finestra_o() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_02_finestra_o", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _023_Tip_16x16_72() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_023_Tip_16x16_72", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _03_finestra() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_03_finestra", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _03_finestra_o() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_03_finestra_o", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _037_Colorize_16x16_72() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_037_Colorize_16x16_72", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _04_finestra() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_04_finestra", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _04_finestra_o() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_04_finestra_o", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _05_finestra() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_05_finestra", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _05_finestra_o() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_05_finestra_o", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _06_finestra() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_06_finestra", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _06_finestra_o() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_06_finestra_o", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _07_finestra() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_07_finestra", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _07_finestra_o() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_07_finestra_o", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _08_finestra() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_08_finestra", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _08_finestra_o() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_08_finestra_o", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _09_finestra() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_09_finestra", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _09_finestra_o() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_09_finestra_o", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property _1_1_per_i_pannelli_radianti() As String
            Get
                Return ResourceManager.GetString("_1_1_per_i_pannelli_radianti", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _1_3_Copia_dei_file_fondamenta() As String
            Get
                Return ResourceManager.GetString("_1_3_Copia_dei_file_fondamenta", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _1_3_per_i_radiatori() As String
            Get
                Return ResourceManager.GetString("_1_3_per_i_radiatori", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _1_33_per_i_radiatori() As String
            Get
                Return ResourceManager.GetString("_1_33_per_i_radiatori", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _1_4_per_i_termoconvettori() As String
            Get
                Return ResourceManager.GetString("_1_4_per_i_termoconvettori", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _1_per_i_ventilconvettori() As String
            Get
                Return ResourceManager.GetString("_1_per_i_ventilconvettori", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _1_relazione() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_1_relazione", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _10_confronta() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_10_confronta", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _10_finestra() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_10_finestra", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _10_finestra_o() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_10_finestra_o", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property _10_W_m_k_per_tubazione_corren() As String
            Get
                Return ResourceManager.GetString("_10_W_m_k_per_tubazione_corren", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _11_finestra() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_11_finestra", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _11_finestra_o() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_11_finestra_o", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _11_stampa() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_11_stampa", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _112_DownArrowLong_Grey_16x16_72() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_112_DownArrowLong_Grey_16x16_72", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _112_LeftArrowLong_Grey_16x16_72() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_112_LeftArrowLong_Grey_16x16_72", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _112_Plus_Grey_16x16_72() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_112_Plus_Grey_16x16_72", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _112_RightArrowLong_Grey_16x16_72() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_112_RightArrowLong_Grey_16x16_72", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _112_UpArrowLong_Grey_16x16_72() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_112_UpArrowLong_Grey_16x16_72", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _12_finestra() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_12_finestra", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _12_finestra_o() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_12_finestra_o", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _13_finestra() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_13_finestra", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _13_finestra_o() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_13_finestra_o", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property _2_3_Estrazione_delle_unità_im() As String
            Get
                Return ResourceManager.GetString("_2_3_Estrazione_delle_unità_im", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _2_zone() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_2_zone", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property _2017_0_Codice_cliente_1_2() As String
            Get
                Return ResourceManager.GetString("_2017_0_Codice_cliente_1_2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _24warning() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_24warning", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property _3_3_Salvataggio_del_file_fina() As String
            Get
                Return ResourceManager.GetString("_3_3_Salvataggio_del_file_fina", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _3_strutture() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_3_strutture", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property _3D() As String
            Get
                Return ResourceManager.GetString("_3D", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _4_involucro() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_4_involucro", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property _4_W_m_k_per_tubazione_corrent() As String
            Get
                Return ResourceManager.GetString("_4_W_m_k_per_tubazione_corrent", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _5_climatizz_inv() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_5_climatizz_inv", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _6_climatizz_est() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_6_climatizz_est", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _7_acs() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_7_acs", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _8_generatori() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_8_generatori", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_calcolo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_calcolo", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property _a() As String
            Get
                Return ResourceManager.GetString("_a", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _Ago() As String
            Get
                Return ResourceManager.GetString("_Ago", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _alcuni_dati_risultano_mancant() As String
            Get
                Return ResourceManager.GetString("_alcuni_dati_risultano_mancant", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _all_archivio() As String
            Get
                Return ResourceManager.GetString("_all_archivio", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _alla_riga() As String
            Get
                Return ResourceManager.GetString("_alla_riga", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _alle() As String
            Get
                Return ResourceManager.GetString("_alle", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _Ambiente_abitabile_0_5() As String
            Get
                Return ResourceManager.GetString("_Ambiente_abitabile_0_5", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _anni() As String
            Get
                Return ResourceManager.GetString("_anni", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _anno() As String
            Get
                Return ResourceManager.GetString("_anno", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _anno0() As String
            Get
                Return ResourceManager.GetString("_anno0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _Apr() As String
            Get
                Return ResourceManager.GetString("_Apr", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _Area_della_struttura_al_netto() As String
            Get
                Return ResourceManager.GetString("_Area_della_struttura_al_netto", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _area_delle_strutture_al_lordo() As String
            Get
                Return ResourceManager.GetString("_area_delle_strutture_al_lordo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _Area_delle_strutture_al_lordo0() As String
            Get
                Return ResourceManager.GetString("_Area_delle_strutture_al_lordo0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _area_delle_strutture_al_netto() As String
            Get
                Return ResourceManager.GetString("_area_delle_strutture_al_netto", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _Aria_esterna_e_infiltrazioni() As String
            Get
                Return ResourceManager.GetString("_Aria_esterna_e_infiltrazioni", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _attivo() As String
            Get
                Return ResourceManager.GetString("_attivo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _avvertimento_la_segnalazione_() As String
            Get
                Return ResourceManager.GetString("_avvertimento_la_segnalazione_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _Azimut_solare() As String
            Get
                Return ResourceManager.GetString("_Azimut_solare", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _b_ABACO_DELLE_STRUTTURE_UNI_1() As String
            Get
                Return ResourceManager.GetString("_b_ABACO_DELLE_STRUTTURE_UNI_1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _b_ARCHIVIO_GENERALE_b() As String
            Get
                Return ResourceManager.GetString("_b_ARCHIVIO_GENERALE_b", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _b_RELAZIONI_b() As String
            Get
                Return ResourceManager.GetString("_b_RELAZIONI_b", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _b_VERSIONI_PRECEDENTI_b() As String
            Get
                Return ResourceManager.GetString("_b_VERSIONI_PRECEDENTI_b", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _br_font_color_Gray_Esporta_il() As String
            Get
                Return ResourceManager.GetString("_br_font_color_Gray_Esporta_il", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _br_font_color_Gray_Stampa_Dinamico() As String
            Get
                Return ResourceManager.GetString("_br_font_color_Gray_Stampa_Dinamico", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _br_font_color_Gray_Stampa_l_A() As String
            Get
                Return ResourceManager.GetString("_br_font_color_Gray_Stampa_l_A", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _br_font_color_Gray_Stampa_l_A0() As String
            Get
                Return ResourceManager.GetString("_br_font_color_Gray_Stampa_l_A0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _br_font_color_Gray_Stampa_l_A1() As String
            Get
                Return ResourceManager.GetString("_br_font_color_Gray_Stampa_l_A1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _C_e_la_temperatura_interna_de() As String
            Get
                Return ResourceManager.GetString("_C_e_la_temperatura_interna_de", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _C_impianto_centralizzato_n() As String
            Get
                Return ResourceManager.GetString("_C_impianto_centralizzato_n", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _C_Singola_unità_centralizzata() As String
            Get
                Return ResourceManager.GetString("_C_Singola_unità_centralizzata", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _C_Singola_unità_termoautonoma() As String
            Get
                Return ResourceManager.GetString("_C_Singola_unità_termoautonoma", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _C_unità_termoautonome_n() As String
            Get
                Return ResourceManager.GetString("_C_unità_termoautonome_n", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _Carichi_interni() As String
            Get
                Return ResourceManager.GetString("_Carichi_interni", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _Carico_termico_di_raffreddame() As String
            Get
                Return ResourceManager.GetString("_Carico_termico_di_raffreddame", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _Carico_termico_estivo_dell_in() As String
            Get
                Return ResourceManager.GetString("_Carico_termico_estivo_dell_in", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _Carico_termico_estivo_per_sin() As String
            Get
                Return ResourceManager.GetString("_Carico_termico_estivo_per_sin", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _Carico_termico_estivo_per_uni() As String
            Get
                Return ResourceManager.GetString("_Carico_termico_estivo_per_uni", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _Carico_termico_interno_frazio() As String
            Get
                Return ResourceManager.GetString("_Carico_termico_interno_frazio", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _Carico_termico_interno_frazio0() As String
            Get
                Return ResourceManager.GetString("_Carico_termico_interno_frazio0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _Carico_termico_latente_deriva() As String
            Get
                Return ResourceManager.GetString("_Carico_termico_latente_deriva", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _Carico_termico_sensibile_deri() As String
            Get
                Return ResourceManager.GetString("_Carico_termico_sensibile_deri", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _carico_termico_totale_W() As String
            Get
                Return ResourceManager.GetString("_carico_termico_totale_W", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _centralizzata() As String
            Get
                Return ResourceManager.GetString("_centralizzata", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _centralizzato() As String
            Get
                Return ResourceManager.GetString("_centralizzato", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _cite_ha_meno_di_tre_strati_Ve() As String
            Get
                Return ResourceManager.GetString("_cite_ha_meno_di_tre_strati_Ve", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _cite_non_possiede_alcuno_stra() As String
            Get
                Return ResourceManager.GetString("_cite_non_possiede_alcuno_stra", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _coefficiente_B_tipico_del_cor() As String
            Get
                Return ResourceManager.GetString("_coefficiente_B_tipico_del_cor", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _coefficiente_di_maggiorazione() As String
            Get
                Return ResourceManager.GetString("_coefficiente_di_maggiorazione", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _Coefficiente_di_prestazione_p() As String
            Get
                Return ResourceManager.GetString("_Coefficiente_di_prestazione_p", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _coefficiente_di_scambio_termi() As String
            Get
                Return ResourceManager.GetString("_coefficiente_di_scambio_termi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _coefficiente_di_scambio_termi0() As String
            Get
                Return ResourceManager.GetString("_coefficiente_di_scambio_termi0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _coefficiente_di_scambio_termi1() As String
            Get
                Return ResourceManager.GetString("_coefficiente_di_scambio_termi1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _coefficiente_di_scambio_termi2() As String
            Get
                Return ResourceManager.GetString("_coefficiente_di_scambio_termi2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _coefficiente_di_scambio_termi3() As String
            Get
                Return ResourceManager.GetString("_coefficiente_di_scambio_termi3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _coefficiente_di_scambio_termi4() As String
            Get
                Return ResourceManager.GetString("_coefficiente_di_scambio_termi4", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _coefficiente_di_scambio_termi5() As String
            Get
                Return ResourceManager.GetString("_coefficiente_di_scambio_termi5", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _coefficiente_globale_di_scamb() As String
            Get
                Return ResourceManager.GetString("_coefficiente_globale_di_scamb", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _Coefficiente_globale_di_scamb0() As String
            Get
                Return ResourceManager.GetString("_Coefficiente_globale_di_scamb0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _coefficiente_moltiplicatore_n() As String
            Get
                Return ResourceManager.GetString("_coefficiente_moltiplicatore_n", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _come_raggiungibile() As String
            Get
                Return ResourceManager.GetString("_come_raggiungibile", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _comporterà_la_cancellazione_d() As String
            Get
                Return ResourceManager.GetString("_comporterà_la_cancellazione_d", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _con_funzionamento_contemporan() As String
            Get
                Return ResourceManager.GetString("_con_funzionamento_contemporan", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _con_impianto_di_condizionamen() As String
            Get
                Return ResourceManager.GetString("_con_impianto_di_condizionamen", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _con_priorità_su_ACS() As String
            Get
                Return ResourceManager.GetString("_con_priorità_su_ACS", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _Condominio_selezionare_Unità_() As String
            Get
                Return ResourceManager.GetString("_Condominio_selezionare_Unità_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _consumo_per_produzione_acqua_() As String
            Get
                Return ResourceManager.GetString("_consumo_per_produzione_acqua_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _consumo_per_riscaldamento() As String
            Get
                Return ResourceManager.GetString("_consumo_per_riscaldamento", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _Costo_manutenzione_sul_costo_() As String
            Get
                Return ResourceManager.GetString("_Costo_manutenzione_sul_costo_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _Costo_smaltimento_sul_costo_c() As String
            Get
                Return ResourceManager.GetString("_Costo_smaltimento_sul_costo_c", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _Cucina_o_bagno_con_finestra_1() As String
            Get
                Return ResourceManager.GetString("_Cucina_o_bagno_con_finestra_1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _Dati_geometrici() As String
            Get
                Return ResourceManager.GetString("_Dati_geometrici", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _dati_utente() As String
            Get
                Return ResourceManager.GetString("_dati_utente", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _dei_macchinari_presenti() As String
            Get
                Return ResourceManager.GetString("_dei_macchinari_presenti", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _del_COP_in_funzione_del_fatto() As String
            Get
                Return ResourceManager.GetString("_del_COP_in_funzione_del_fatto", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _del_fabbisogno_annuo_di_energ() As String
            Get
                Return ResourceManager.GetString("_del_fabbisogno_annuo_di_energ", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _del_fabbisogno_annuo_di_energ0() As String
            Get
                Return ResourceManager.GetString("_del_fabbisogno_annuo_di_energ0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _del_GUE_in_funzione_del_fatto() As String
            Get
                Return ResourceManager.GetString("_del_GUE_in_funzione_del_fatto", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _del_nome() As String
            Get
                Return ResourceManager.GetString("_del_nome", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _del_nome_della_struttura() As String
            Get
                Return ResourceManager.GetString("_del_nome_della_struttura", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _dell_unità_immobiliare() As String
            Get
                Return ResourceManager.GetString("_dell_unità_immobiliare", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _della_centrale_termica() As String
            Get
                Return ResourceManager.GetString("_della_centrale_termica", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _della_descrizione() As String
            Get
                Return ResourceManager.GetString("_della_descrizione", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _della_descrizione_del_locale() As String
            Get
                Return ResourceManager.GetString("_della_descrizione_del_locale", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _della_descrizione_della_zona() As String
            Get
                Return ResourceManager.GetString("_della_descrizione_della_zona", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _della_finestra() As String
            Get
                Return ResourceManager.GetString("_della_finestra", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _della_struttura() As String
            Get
                Return ResourceManager.GetString("_della_struttura", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _della_temperatura_estiva_di_i() As String
            Get
                Return ResourceManager.GetString("_della_temperatura_estiva_di_i", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _della_temperatura_invernale_d() As String
            Get
                Return ResourceManager.GetString("_della_temperatura_invernale_d", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _della_temperatura_invernale_d0() As String
            Get
                Return ResourceManager.GetString("_della_temperatura_invernale_d0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _delle_tipologie_di_illuminazi() As String
            Get
                Return ResourceManager.GetString("_delle_tipologie_di_illuminazi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _Densità() As String
            Get
                Return ResourceManager.GetString("_Densità", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _deve_essere_composto_da_16_ca() As String
            Get
                Return ResourceManager.GetString("_deve_essere_composto_da_16_ca", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _deve_essere_indicato_in_unità() As String
            Get
                Return ResourceManager.GetString("_deve_essere_indicato_in_unità", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _devono_essere_0_Controlla_la_() As String
            Get
                Return ResourceManager.GetString("_devono_essere_0_Controlla_la_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _devono_essere_maggiori_di_0_C() As String
            Get
                Return ResourceManager.GetString("_devono_essere_maggiori_di_0_C", resourceCulture)
            End Get
        End Property
    End Module
End Namespace

Namespace My.Resources

    Partial Public Module Resources

        Public ReadOnly Property Distribuzione_orizzontale_nel_() As String
            Get
                Return ResourceManager.GetString("Distribuzione_orizzontale_nel_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property dividi_parete_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("dividi_parete_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property dividi_parete_punto_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("dividi_parete_punto_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property Document_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Document_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property dom() As String
            Get
                Return ResourceManager.GetString("dom", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property dopo_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("dopo_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Doppio() As String
            Get
                Return ResourceManager.GetString("Doppio", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Doppio_clic_per_modificare() As String
            Get
                Return ResourceManager.GetString("Doppio_clic_per_modificare", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property DOPPIO_CLIC_per_modificare_un_() As String
            Get
                Return ResourceManager.GetString("DOPPIO_CLIC_per_modificare_un_", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property DOPPIO_CLIC_per_modificare0() As String
            Get
                Return ResourceManager.GetString("DOPPIO_CLIC_per_modificare0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property download_MINI() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("download_MINI", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property DUPLICA() As String
            Get
                Return ResourceManager.GetString("DUPLICA", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property duplica_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("duplica_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property duplica_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("duplica_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property duplica_apporti_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("duplica_apporti_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Duplica_il_generatore_selezion() As String
            Get
                Return ResourceManager.GetString("Duplica_il_generatore_selezion", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Duplica_il_generatore_selezion0() As String
            Get
                Return ResourceManager.GetString("Duplica_il_generatore_selezion0", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Duplica_l_elemento_selezionato() As String
            Get
                Return ResourceManager.GetString("Duplica_l_elemento_selezionato", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property duplica_profili_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("duplica_profili_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property duplica_ricambi_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("duplica_ricambi_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Duplica0() As String
            Get
                Return ResourceManager.GetString("Duplica0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property E() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("E", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property E_1_1() As String
            Get
                Return ResourceManager.GetString("E_1_1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_1_2() As String
            Get
                Return ResourceManager.GetString("E_1_2", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_1_3() As String
            Get
                Return ResourceManager.GetString("E_1_3", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_2() As String
            Get
                Return ResourceManager.GetString("E_2", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_3() As String
            Get
                Return ResourceManager.GetString("E_3", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_4_1() As String
            Get
                Return ResourceManager.GetString("E_4_1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_4_1_Ampliamento_in_deroga() As String
            Get
                Return ResourceManager.GetString("E_4_1_Ampliamento_in_deroga", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_4_2() As String
            Get
                Return ResourceManager.GetString("E_4_2", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_4_3() As String
            Get
                Return ResourceManager.GetString("E_4_3", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_5() As String
            Get
                Return ResourceManager.GetString("E_5", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_6_1() As String
            Get
                Return ResourceManager.GetString("E_6_1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_6_2() As String
            Get
                Return ResourceManager.GetString("E_6_2", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_6_3() As String
            Get
                Return ResourceManager.GetString("E_6_3", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_7() As String
            Get
                Return ResourceManager.GetString("E_7", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_8() As String
            Get
                Return ResourceManager.GetString("E_8", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property e_a_doppia_altezza__seleziona() As String
            Get
                Return ResourceManager.GetString("e_a_doppia_altezza__seleziona", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property e_air_T_esterna() As String
            Get
                Return ResourceManager.GetString("e_air_T_esterna", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_consigliabile_selezionare_i_() As String
            Get
                Return ResourceManager.GetString("E_consigliabile_selezionare_i_", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_consigliabile_selezionare_i_0() As String
            Get
                Return ResourceManager.GetString("E_consigliabile_selezionare_i_0", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessaria_la_connessione_ad() As String
            Get
                Return ResourceManager.GetString("E_necessaria_la_connessione_ad", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessaria_una_connessione_a() As String
            Get
                Return ResourceManager.GetString("E_necessaria_una_connessione_a", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_avere_una_conness() As String
            Get
                Return ResourceManager.GetString("E_necessario_avere_una_conness", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_controllare_il_co() As String
            Get
                Return ResourceManager.GetString("E_necessario_controllare_il_co", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_controllare_il_va() As String
            Get
                Return ResourceManager.GetString("E_necessario_controllare_il_va", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_controllare_il_va0() As String
            Get
                Return ResourceManager.GetString("E_necessario_controllare_il_va0", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_controllare_il_va1() As String
            Get
                Return ResourceManager.GetString("E_necessario_controllare_il_va1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_controllare_il_va10() As String
            Get
                Return ResourceManager.GetString("E_necessario_controllare_il_va10", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_controllare_il_va11() As String
            Get
                Return ResourceManager.GetString("E_necessario_controllare_il_va11", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_controllare_il_va12() As String
            Get
                Return ResourceManager.GetString("E_necessario_controllare_il_va12", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_controllare_il_va13() As String
            Get
                Return ResourceManager.GetString("E_necessario_controllare_il_va13", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_controllare_il_va14() As String
            Get
                Return ResourceManager.GetString("E_necessario_controllare_il_va14", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_controllare_il_va15() As String
            Get
                Return ResourceManager.GetString("E_necessario_controllare_il_va15", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_controllare_il_va16() As String
            Get
                Return ResourceManager.GetString("E_necessario_controllare_il_va16", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_controllare_il_va17() As String
            Get
                Return ResourceManager.GetString("E_necessario_controllare_il_va17", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_controllare_il_va2() As String
            Get
                Return ResourceManager.GetString("E_necessario_controllare_il_va2", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_controllare_il_va3() As String
            Get
                Return ResourceManager.GetString("E_necessario_controllare_il_va3", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_controllare_il_va4() As String
            Get
                Return ResourceManager.GetString("E_necessario_controllare_il_va4", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_controllare_il_va5() As String
            Get
                Return ResourceManager.GetString("E_necessario_controllare_il_va5", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_controllare_il_va6() As String
            Get
                Return ResourceManager.GetString("E_necessario_controllare_il_va6", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_controllare_il_va7() As String
            Get
                Return ResourceManager.GetString("E_necessario_controllare_il_va7", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_controllare_il_va8() As String
            Get
                Return ResourceManager.GetString("E_necessario_controllare_il_va8", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_controllare_il_va9() As String
            Get
                Return ResourceManager.GetString("E_necessario_controllare_il_va9", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_impostare_il_tipo() As String
            Get
                Return ResourceManager.GetString("E_necessario_impostare_il_tipo", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_inserire_cinque_n() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_cinque_n", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_inserire_il_CAP() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_CAP", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_inserire_il_cogno() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_cogno", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_inserire_il_nome() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_nome", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_inserire_il_nome_() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_nome_", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_inserire_il_nome_0() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_nome_0", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_inserire_il_nome_1() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_nome_1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_inserire_il_poter() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_poter", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_inserire_il_poter0() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_poter0", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_inserire_il_valor() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_inserire_il_valor0() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor0", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_inserire_il_valor1() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_inserire_il_valor10() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor10", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_inserire_il_valor2() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor2", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_inserire_il_valor3() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor3", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_inserire_il_valor4() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor4", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_inserire_il_valor46() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor46", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_inserire_il_valor47() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor47", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_inserire_il_valor48() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor48", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_inserire_il_valor49() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor49", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_inserire_il_valor5() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor5", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_inserire_il_valor50() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor50", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_inserire_il_valor51() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor51", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_inserire_il_valor52() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor52", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_inserire_il_valor53() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor53", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_inserire_il_valor54() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor54", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_inserire_il_valor6() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor6", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_inserire_il_valor7() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor7", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_inserire_il_valor8() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor8", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_inserire_il_valor9() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor9", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_inserire_l_indiri() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_l_indiri", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_inserire_l_indiri0() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_l_indiri0", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_inserire_la_città() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_la_città", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_inserire_la_descr() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_la_descr", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_inserire_la_descr0() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_la_descr0", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_inserire_la_descr3() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_la_descr3", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_inserire_la_passw() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_la_passw", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_inserire_la_provi() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_la_provi", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_inserire_la_provi0() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_la_provi0", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_inserire_le_unità() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_le_unità", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_inserire_un_valor() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_un_valor", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_inserire_un_valor0() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_un_valor0", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_inserire_un_valor1() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_un_valor1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_inserire_un_valor13() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_un_valor13", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_inserire_un_valor2() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_un_valor2", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_inserire_un_valor9() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_un_valor9", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_non_inserire_cara() As String
            Get
                Return ResourceManager.GetString("E_necessario_non_inserire_cara", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_ripetere_la_passw() As String
            Get
                Return ResourceManager.GetString("E_necessario_ripetere_la_passw", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_salvare_prima_di_() As String
            Get
                Return ResourceManager.GetString("E_necessario_salvare_prima_di_", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_selezionare_il_co() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_il_co", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_selezionare_il_da() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_il_da", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_selezionare_il_da0() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_il_da0", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_selezionare_il_da1() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_il_da1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_selezionare_il_da2() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_il_da2", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_selezionare_il_pr() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_il_pr", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_selezionare_il_se() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_il_se", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_selezionare_la_ca() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_la_ca", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_selezionare_la_pr() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_la_pr", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_selezionare_la_re() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_la_re", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_selezionare_per_q() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_per_q", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_specificare_le_co() As String
            Get
                Return ResourceManager.GetString("E_necessario_specificare_le_co", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_necessario_un_collegamento_a() As String
            Get
                Return ResourceManager.GetString("E_necessario_un_collegamento_a", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property E_pari_a() As String
            Get
                Return ResourceManager.GetString("E_pari_a", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Edifici_con_indice_di_affollam() As String
            Get
                Return ResourceManager.GetString("Edifici_con_indice_di_affollam", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Edifici_non_occupati_magazzini() As String
            Get
                Return ResourceManager.GetString("Edifici_non_occupati_magazzini", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Edifici_particolari_per_esempi() As String
            Get
                Return ResourceManager.GetString("Edifici_particolari_per_esempi", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Edifici_residenziali() As String
            Get
                Return ResourceManager.GetString("Edifici_residenziali", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Edificio() As String
            Get
                Return ResourceManager.GetString("Edificio", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Edificio_0() As String
            Get
                Return ResourceManager.GetString("Edificio_0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property edificio_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("edificio_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Edificio_confinante_riscaldato() As String
            Get
                Return ResourceManager.GetString("Edificio_confinante_riscaldato", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Edificio_di_riferimento() As String
            Get
                Return ResourceManager.GetString("Edificio_di_riferimento", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Edificio_plurifamiliare_4_pian() As String
            Get
                Return ResourceManager.GetString("Edificio_plurifamiliare_4_pian", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Edificio_plurifamiliare_4_pian0() As String
            Get
                Return ResourceManager.GetString("Edificio_plurifamiliare_4_pian0", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Edificio_unifamiliare() As String
            Get
                Return ResourceManager.GetString("Edificio_unifamiliare", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property EDIFICIO0() As String
            Get
                Return ResourceManager.GetString("EDIFICIO0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property Edit_16x16_72() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Edit_16x16_72", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Efficienza_COP() As String
            Get
                Return ResourceManager.GetString("Efficienza_COP", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Efficienza_G_U_E() As String
            Get
                Return ResourceManager.GetString("Efficienza_G_U_E", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Elementi_in_archivio() As String
            Get
                Return ResourceManager.GetString("Elementi_in_archivio", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Elemento_condiviso() As String
            Get
                Return ResourceManager.GetString("Elemento_condiviso", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Elemento_modificato() As String
            Get
                Return ResourceManager.GetString("Elemento_modificato", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Elemento_visibile_a_tutti() As String
            Get
                Return ResourceManager.GetString("Elemento_visibile_a_tutti", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Elemento_visibile_al_gruppo() As String
            Get
                Return ResourceManager.GetString("Elemento_visibile_al_gruppo", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Elemento_visibile_solo_a_te() As String
            Get
                Return ResourceManager.GetString("Elemento_visibile_solo_a_te", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property elenco() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("elenco", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Elenco_di_esempi() As String
            Get
                Return ResourceManager.GetString("Elenco_di_esempi", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Elimina() As String
            Get
                Return ResourceManager.GetString("Elimina", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property elimina_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("elimina_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property elimina_16_circ() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("elimina_16_circ", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property elimina_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("elimina_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property elimina_24_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("elimina_24_2", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property elimina_da_elenco() As String
            Get
                Return ResourceManager.GetString("elimina_da_elenco", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property elimina_gruppo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("elimina_gruppo", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Elimina_il_generatore_selezion() As String
            Get
                Return ResourceManager.GetString("Elimina_il_generatore_selezion", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Elimina_l_allegato_selezionato() As String
            Get
                Return ResourceManager.GetString("Elimina_l_allegato_selezionato", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Elimina_l_elemento_selezionato() As String
            Get
                Return ResourceManager.GetString("Elimina_l_elemento_selezionato", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Elimina_l_elemento_selezionato0() As String
            Get
                Return ResourceManager.GetString("Elimina_l_elemento_selezionato0", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Elimina_l_oggetto_selezionato() As String
            Get
                Return ResourceManager.GetString("Elimina_l_oggetto_selezionato", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property elimina_porzione_locale_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("elimina_porzione_locale_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property elimina_punto_locale_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("elimina_punto_locale_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Elimina_una_temperatura_della_() As String
            Get
                Return ResourceManager.GetString("Elimina_una_temperatura_della_", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Elimina_una_temperatura_della_0() As String
            Get
                Return ResourceManager.GetString("Elimina_una_temperatura_della_0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property elimina_utente() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("elimina_utente", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property ELIMINA0() As String
            Get
                Return ResourceManager.GetString("ELIMINA0", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Elimino() As String
            Get
                Return ResourceManager.GetString("Elimino", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Elimino_il_contatto_selezionat() As String
            Get
                Return ResourceManager.GetString("Elimino_il_contatto_selezionat", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Elimino_il_generatore_selezion() As String
            Get
                Return ResourceManager.GetString("Elimino_il_generatore_selezion", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Elimino_il_gruppo() As String
            Get
                Return ResourceManager.GetString("Elimino_il_gruppo", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Elimino_il_messaggio_seleziona() As String
            Get
                Return ResourceManager.GetString("Elimino_il_messaggio_seleziona", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Elimino_il_riferimento_al_file() As String
            Get
                Return ResourceManager.GetString("Elimino_il_riferimento_al_file", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Elimino_il_tubo() As String
            Get
                Return ResourceManager.GetString("Elimino_il_tubo", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Elimino_l_elemento_selezionato() As String
            Get
                Return ResourceManager.GetString("Elimino_l_elemento_selezionato", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Elimino_la_riga_corrente() As String
            Get
                Return ResourceManager.GetString("Elimino_la_riga_corrente", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Elimino_la_selezione() As String
            Get
                Return ResourceManager.GetString("Elimino_la_selezione", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Elimino_la_temperatura() As String
            Get
                Return ResourceManager.GetString("Elimino_la_temperatura", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Elimino_le_modifiche_al_docume() As String
            Get
                Return ResourceManager.GetString("Elimino_le_modifiche_al_docume", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Elimino_tutte_le_righe() As String
            Get
                Return ResourceManager.GetString("Elimino_tutte_le_righe", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Elimino_tutti_gli_elementi_del() As String
            Get
                Return ResourceManager.GetString("Elimino_tutti_gli_elementi_del", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Elimino_tutti_i_tubi() As String
            Get
                Return ResourceManager.GetString("Elimino_tutti_i_tubi", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property EliminoLaProg() As String
            Get
                Return ResourceManager.GetString("EliminoLaProg", resourceCulture)
            End Get
        End Property
    End Module
End Namespace

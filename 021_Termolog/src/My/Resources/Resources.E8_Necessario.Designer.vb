Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property E_8_Edifici_adibiti_ad_attivit() As String
            Get
                Return ResourceManager.GetString("E_8_Edifici_adibiti_ad_attivit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property è_fatto_obbligo_di_eseguire_il() As String
            Get
                Return ResourceManager.GetString("è_fatto_obbligo_di_eseguire_il", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_già_presente_un_aggetto_di_n() As String
            Get
                Return ResourceManager.GetString("E_già_presente_un_aggetto_di_n", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_già_presente_un_file_con_il_() As String
            Get
                Return ResourceManager.GetString("E_già_presente_un_file_con_il_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_mail_inviata_controlla_la_tu() As String
            Get
                Return ResourceManager.GetString("E_mail_inviata_controlla_la_tu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property È_necessaria_una_connessione_a() As String
            Get
                Return ResourceManager.GetString("È_necessaria_una_connessione_a", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_associare_il_pont() As String
            Get
                Return ResourceManager.GetString("E_necessario_associare_il_pont", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_cambiarne_il_nome() As String
            Get
                Return ResourceManager.GetString("E_necessario_cambiarne_il_nome", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property è_necessario_che_il_computer_s() As String
            Get
                Return ResourceManager.GetString("è_necessario_che_il_computer_s", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_classificare_la_z() As String
            Get
                Return ResourceManager.GetString("E_necessario_classificare_la_z", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property È_necessario_collegare_il_PC_a() As String
            Get
                Return ResourceManager.GetString("È_necessario_collegare_il_PC_a", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_controllare_il_co() As String
            Get
                Return ResourceManager.GetString("E_necessario_controllare_il_co", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_controllare_il_di() As String
            Get
                Return ResourceManager.GetString("E_necessario_controllare_il_di", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_controllare_il_nu() As String
            Get
                Return ResourceManager.GetString("E_necessario_controllare_il_nu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_controllare_il_va() As String
            Get
                Return ResourceManager.GetString("E_necessario_controllare_il_va", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_controllare_il_va0() As String
            Get
                Return ResourceManager.GetString("E_necessario_controllare_il_va0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_controllare_il_va1() As String
            Get
                Return ResourceManager.GetString("E_necessario_controllare_il_va1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_controllare_il_va10() As String
            Get
                Return ResourceManager.GetString("E_necessario_controllare_il_va10", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_controllare_il_va11() As String
            Get
                Return ResourceManager.GetString("E_necessario_controllare_il_va11", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_controllare_il_va12() As String
            Get
                Return ResourceManager.GetString("E_necessario_controllare_il_va12", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_controllare_il_va13() As String
            Get
                Return ResourceManager.GetString("E_necessario_controllare_il_va13", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_controllare_il_va14() As String
            Get
                Return ResourceManager.GetString("E_necessario_controllare_il_va14", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_controllare_il_va15() As String
            Get
                Return ResourceManager.GetString("E_necessario_controllare_il_va15", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_controllare_il_va16() As String
            Get
                Return ResourceManager.GetString("E_necessario_controllare_il_va16", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_controllare_il_va17() As String
            Get
                Return ResourceManager.GetString("E_necessario_controllare_il_va17", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_controllare_il_va18() As String
            Get
                Return ResourceManager.GetString("E_necessario_controllare_il_va18", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_controllare_il_va19() As String
            Get
                Return ResourceManager.GetString("E_necessario_controllare_il_va19", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_controllare_il_va2() As String
            Get
                Return ResourceManager.GetString("E_necessario_controllare_il_va2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_controllare_il_va20() As String
            Get
                Return ResourceManager.GetString("E_necessario_controllare_il_va20", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_controllare_il_va21() As String
            Get
                Return ResourceManager.GetString("E_necessario_controllare_il_va21", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_controllare_il_va22() As String
            Get
                Return ResourceManager.GetString("E_necessario_controllare_il_va22", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_controllare_il_va23() As String
            Get
                Return ResourceManager.GetString("E_necessario_controllare_il_va23", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_controllare_il_va24() As String
            Get
                Return ResourceManager.GetString("E_necessario_controllare_il_va24", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_controllare_il_va3() As String
            Get
                Return ResourceManager.GetString("E_necessario_controllare_il_va3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_controllare_il_va4() As String
            Get
                Return ResourceManager.GetString("E_necessario_controllare_il_va4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_controllare_il_va5() As String
            Get
                Return ResourceManager.GetString("E_necessario_controllare_il_va5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_controllare_il_va6() As String
            Get
                Return ResourceManager.GetString("E_necessario_controllare_il_va6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_controllare_il_va7() As String
            Get
                Return ResourceManager.GetString("E_necessario_controllare_il_va7", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_controllare_il_va8() As String
            Get
                Return ResourceManager.GetString("E_necessario_controllare_il_va8", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_controllare_il_va9() As String
            Get
                Return ResourceManager.GetString("E_necessario_controllare_il_va9", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_controllare_le_or() As String
            Get
                Return ResourceManager.GetString("E_necessario_controllare_le_or", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_digitare_l_altezz() As String
            Get
                Return ResourceManager.GetString("E_necessario_digitare_l_altezz", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_digitare_l_area() As String
            Get
                Return ResourceManager.GetString("E_necessario_digitare_l_area", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_digitare_la_base() As String
            Get
                Return ResourceManager.GetString("E_necessario_digitare_la_base", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_digitare_la_lungh() As String
            Get
                Return ResourceManager.GetString("E_necessario_digitare_la_lungh", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_effettuare_il_cal() As String
            Get
                Return ResourceManager.GetString("E_necessario_effettuare_il_cal", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_effettuare_il_cal0() As String
            Get
                Return ResourceManager.GetString("E_necessario_effettuare_il_cal0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_effettuare_prima_() As String
            Get
                Return ResourceManager.GetString("E_necessario_effettuare_prima_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_effettuare_un_cal() As String
            Get
                Return ResourceManager.GetString("E_necessario_effettuare_un_cal", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_impostare_il_volu() As String
            Get
                Return ResourceManager.GetString("E_necessario_impostare_il_volu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_impostare_l_accum() As String
            Get
                Return ResourceManager.GetString("E_necessario_impostare_l_accum", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_indicare_le_carat() As String
            Get
                Return ResourceManager.GetString("E_necessario_indicare_le_carat", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_almeno_u() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_almeno_u", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_almeno_u0() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_almeno_u0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_almeno_u1() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_almeno_u1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_i_dati_r() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_i_dati_r", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_i_dati_r0() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_i_dati_r0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_i_dati_r1() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_i_dati_r1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_i_genera() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_i_genera", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_i_macchi() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_i_macchi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_codic() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_codic", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_codic0() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_codic0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_nome_() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_nome_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_nome_0() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_nome_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_nome_1() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_nome_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_nome_2() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_nome_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_nome_3() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_nome_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_nome_4() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_nome_4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_numer() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_numer", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_numer0() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_numer0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor0() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor1() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor10() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor10", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor11() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor11", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor12() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor12", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor13() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor13", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor14() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor14", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor15() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor15", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor16() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor16", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor17() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor17", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor18() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor18", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor19() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor19", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor2() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor20() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor20", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor21() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor21", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor22() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor22", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor23() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor23", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor24() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor24", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor25() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor25", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor26() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor26", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor27() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor27", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor28() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor28", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor29() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor29", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor3() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor30() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor30", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor31() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor31", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor32() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor32", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor33() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor33", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor34() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor34", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor35() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor35", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor36() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor36", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor37() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor37", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor38() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor38", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor39() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor39", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor4() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor40() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor40", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor41() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor41", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor42() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor42", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor43() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor43", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor44() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor44", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor45() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor45", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor46() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor46", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor47() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor47", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor48() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor48", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor49() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor49", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor5() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor50() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor50", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor51() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor51", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor52() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor52", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor53() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor53", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor54() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor54", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor55() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor55", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor56() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor56", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor57() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor57", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor58() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor58", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor59() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor59", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor6() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor60() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor60", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor61() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor61", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property e_necessario_inserire_il_valor62() As String
            Get
                Return ResourceManager.GetString("e_necessario_inserire_il_valor62", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor63() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor63", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor64() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor64", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor65() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor65", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor66() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor66", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor67() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor67", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor68() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor68", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor69() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor69", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor7() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor7", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor70() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor70", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor8() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor8", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_il_valor9() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor9", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_l_anno_r() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_l_anno_r", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_l_assorb() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_l_assorb", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_l_emissi() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_l_emissi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_l_emissi0() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_l_emissi0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_l_indiri() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_l_indiri", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_la_descr() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_la_descr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_la_descr0() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_la_descr0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_la_descr1() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_la_descr1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_la_descr2() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_la_descr2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_la_descr3() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_la_descr3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_la_descr4() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_la_descr4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_la_perce() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_la_perce", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_la_poten() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_la_poten", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_la_poten0() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_la_poten0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_la_profo() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_la_profo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_la_quant() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_la_quant", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_la_quota() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_la_quota", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_la_tempe() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_la_tempe", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_la_tempe0() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_la_tempe0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_la_tempe1() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_la_tempe1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_la_tempe2() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_la_tempe2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_la_tempe3() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_la_tempe3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_la_tempe4() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_la_tempe4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_la_tempe5() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_la_tempe5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_la_tempe6() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_la_tempe6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_la_tempe7() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_la_tempe7", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_la_veloc() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_la_veloc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_le_ore_d() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_le_ore_d", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_le_tipol() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_le_tipol", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_prima_() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_prima_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_un_numer() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_un_numer", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_un_valor() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_un_valor", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_un_valor0() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_un_valor0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_un_valor1() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_un_valor1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_un_valor10() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_un_valor10", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_un_valor11() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_un_valor11", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_un_valor12() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_un_valor12", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_un_valor13() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_un_valor13", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_un_valor14() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_un_valor14", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_un_valor15() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_un_valor15", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_un_valor2() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_un_valor2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_un_valor3() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_un_valor3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_un_valor4() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_un_valor4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_un_valor5() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_un_valor5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_un_valor6() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_un_valor6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_un_valor7() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_un_valor7", resourceCulture)
            End Get
        End Property
    End Module
End Namespace

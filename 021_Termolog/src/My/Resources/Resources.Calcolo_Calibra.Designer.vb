Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property Calcolo_ombreggiamenti_ed_extr() As String
            Get
                Return ResourceManager.GetString("Calcolo_ombreggiamenti_ed_extr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_ombreggiamenti_extrafl() As String
            Get
                Return ResourceManager.GetString("Calcolo_ombreggiamenti_extrafl", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_ombreggiamenti_extrafl0() As String
            Get
                Return ResourceManager.GetString("Calcolo_ombreggiamenti_extrafl0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_percentuale_elettrico_() As String
            Get
                Return ResourceManager.GetString("Calcolo_percentuale_elettrico_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_percentuale_elettrico_0() As String
            Get
                Return ResourceManager.GetString("Calcolo_percentuale_elettrico_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_percentuali_elettrico_() As String
            Get
                Return ResourceManager.GetString("Calcolo_percentuali_elettrico_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_perdite_ACS_circuito_p() As String
            Get
                Return ResourceManager.GetString("Calcolo_perdite_ACS_circuito_p", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_perdite_distribuzione_() As String
            Get
                Return ResourceManager.GetString("Calcolo_perdite_distribuzione_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_perdite_distribuzione_0() As String
            Get
                Return ResourceManager.GetString("Calcolo_perdite_distribuzione_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_perdite_e_recuperi_acc() As String
            Get
                Return ResourceManager.GetString("Calcolo_perdite_e_recuperi_acc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_perdite_e_recuperi_acc0() As String
            Get
                Return ResourceManager.GetString("Calcolo_perdite_e_recuperi_acc0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_perdite_e_recuperi_acc1() As String
            Get
                Return ResourceManager.GetString("Calcolo_perdite_e_recuperi_acc1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_perdite_e_recuperi_acc2() As String
            Get
                Return ResourceManager.GetString("Calcolo_perdite_e_recuperi_acc2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_perdite_e_recuperi_ACS() As String
            Get
                Return ResourceManager.GetString("Calcolo_perdite_e_recuperi_ACS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_perdite_e_recuperi_dis() As String
            Get
                Return ResourceManager.GetString("Calcolo_perdite_e_recuperi_dis", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_perdite_e_recuperi_dis0() As String
            Get
                Return ResourceManager.GetString("Calcolo_perdite_e_recuperi_dis0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_perdite_e_recuperi_dis1() As String
            Get
                Return ResourceManager.GetString("Calcolo_perdite_e_recuperi_dis1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_perdite_e_recuperi_dis2() As String
            Get
                Return ResourceManager.GetString("Calcolo_perdite_e_recuperi_dis2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_perdite_e_recuperi_dis3() As String
            Get
                Return ResourceManager.GetString("Calcolo_perdite_e_recuperi_dis3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_perdite_e_recuperi_dis4() As String
            Get
                Return ResourceManager.GetString("Calcolo_perdite_e_recuperi_dis4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_perdite_e_recuperi_dis5() As String
            Get
                Return ResourceManager.GetString("Calcolo_perdite_e_recuperi_dis5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_perdite_e_recuperi_dis6() As String
            Get
                Return ResourceManager.GetString("Calcolo_perdite_e_recuperi_dis6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_perdite_Riscaldamento_() As String
            Get
                Return ResourceManager.GetString("Calcolo_perdite_Riscaldamento_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_potenze_totali_e_fabbi() As String
            Get
                Return ResourceManager.GetString("Calcolo_potenze_totali_e_fabbi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_potenze_totali_e_fabbi0() As String
            Get
                Return ResourceManager.GetString("Calcolo_potenze_totali_e_fabbi0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_prestazione_energetica() As String
            Get
                Return ResourceManager.GetString("Calcolo_prestazione_energetica", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_Qprimo_sistemi_impiant() As String
            Get
                Return ResourceManager.GetString("Calcolo_Qprimo_sistemi_impiant", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_Qprimo_sistemi_impiant0() As String
            Get
                Return ResourceManager.GetString("Calcolo_Qprimo_sistemi_impiant0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_risultati_motore_orari() As String
            Get
                Return ResourceManager.GetString("Calcolo_risultati_motore_orari", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_senza_fattore_di_accum() As String
            Get
                Return ResourceManager.GetString("Calcolo_senza_fattore_di_accum", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_sistemi_impiantistici_() As String
            Get
                Return ResourceManager.GetString("Calcolo_sistemi_impiantistici_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_sistemi_impiantistici_0() As String
            Get
                Return ResourceManager.GetString("Calcolo_sistemi_impiantistici_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_sistemi_impiantistici_1() As String
            Get
                Return ResourceManager.GetString("Calcolo_sistemi_impiantistici_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_sistemi_impiantistici_2() As String
            Get
                Return ResourceManager.GetString("Calcolo_sistemi_impiantistici_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_sistemi_impiantistici_3() As String
            Get
                Return ResourceManager.GetString("Calcolo_sistemi_impiantistici_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_solare_termico_primari() As String
            Get
                Return ResourceManager.GetString("Calcolo_solare_termico_primari", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_sommatorie_generatori_() As String
            Get
                Return ResourceManager.GetString("Calcolo_sommatorie_generatori_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_STATO_DI_FATTO() As String
            Get
                Return ResourceManager.GetString("Calcolo_STATO_DI_FATTO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_STATO_DI_FATTO_a_TRENT() As String
            Get
                Return ResourceManager.GetString("Calcolo_STATO_DI_FATTO_a_TRENT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_stato_di_fatto0() As String
            Get
                Return ResourceManager.GetString("Calcolo_stato_di_fatto0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_suddivisione_fabbisogn() As String
            Get
                Return ResourceManager.GetString("Calcolo_suddivisione_fabbisogn", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_suddivisione_fabbisogn0() As String
            Get
                Return ResourceManager.GetString("Calcolo_suddivisione_fabbisogn0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_suddivisione_fabbisogn1() As String
            Get
                Return ResourceManager.GetString("Calcolo_suddivisione_fabbisogn1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_suddivisione_fabbisogn2() As String
            Get
                Return ResourceManager.GetString("Calcolo_suddivisione_fabbisogn2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_temperatura_media_mens() As String
            Get
                Return ResourceManager.GetString("Calcolo_temperatura_media_mens", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_temperature_accumuli() As String
            Get
                Return ResourceManager.GetString("Calcolo_temperature_accumuli", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_temperature_accumuli_p() As String
            Get
                Return ResourceManager.GetString("Calcolo_temperature_accumuli_p", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_temperature_e_perdite_() As String
            Get
                Return ResourceManager.GetString("Calcolo_temperature_e_perdite_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_temperature_e_perdite_0() As String
            Get
                Return ResourceManager.GetString("Calcolo_temperature_e_perdite_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_temperature_e_perdite_1() As String
            Get
                Return ResourceManager.GetString("Calcolo_temperature_e_perdite_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_temperature_e_perdite_2() As String
            Get
                Return ResourceManager.GetString("Calcolo_temperature_e_perdite_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_temperature_e_portate_() As String
            Get
                Return ResourceManager.GetString("Calcolo_temperature_e_portate_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_temperature_e_portate_0() As String
            Get
                Return ResourceManager.GetString("Calcolo_temperature_e_portate_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_temperature_terminali_() As String
            Get
                Return ResourceManager.GetString("Calcolo_temperature_terminali_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_uscita_distribuzione_i() As String
            Get
                Return ResourceManager.GetString("Calcolo_uscita_distribuzione_i", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_uscita_distribuzione_i0() As String
            Get
                Return ResourceManager.GetString("Calcolo_uscita_distribuzione_i0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_UTA_fabbisogno_elettri() As String
            Get
                Return ResourceManager.GetString("Calcolo_UTA_fabbisogno_elettri", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_UTA_fabbisogno_elettri0() As String
            Get
                Return ResourceManager.GetString("Calcolo_UTA_fabbisogno_elettri0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_UTA_fabbisogno_elettri1() As String
            Get
                Return ResourceManager.GetString("Calcolo_UTA_fabbisogno_elettri1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_UTA_fabbisogno_elettri2() As String
            Get
                Return ResourceManager.GetString("Calcolo_UTA_fabbisogno_elettri2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_UTA_fabbisogno_elettri3() As String
            Get
                Return ResourceManager.GetString("Calcolo_UTA_fabbisogno_elettri3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_UTA_fabbisogno_elettri4() As String
            Get
                Return ResourceManager.GetString("Calcolo_UTA_fabbisogno_elettri4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_UTA_pre_Raffrescamento() As String
            Get
                Return ResourceManager.GetString("Calcolo_UTA_pre_Raffrescamento", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_UTA_pre_Riscaldamento_() As String
            Get
                Return ResourceManager.GetString("Calcolo_UTA_pre_Riscaldamento_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_UTA_recuperatore_di_ca() As String
            Get
                Return ResourceManager.GetString("Calcolo_UTA_recuperatore_di_ca", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valore_relativo_al_ren() As String
            Get
                Return ResourceManager.GetString("Calcolo_valore_relativo_al_ren", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valore_relativo_al_ren0() As String
            Get
                Return ResourceManager.GetString("Calcolo_valore_relativo_al_ren0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valore_relativo_al_ren1() As String
            Get
                Return ResourceManager.GetString("Calcolo_valore_relativo_al_ren1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valore_relativo_al_ren2() As String
            Get
                Return ResourceManager.GetString("Calcolo_valore_relativo_al_ren2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valore_relativo_al_ren3() As String
            Get
                Return ResourceManager.GetString("Calcolo_valore_relativo_al_ren3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valore_relativo_al_ren4() As String
            Get
                Return ResourceManager.GetString("Calcolo_valore_relativo_al_ren4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valore_relativo_al_ren5() As String
            Get
                Return ResourceManager.GetString("Calcolo_valore_relativo_al_ren5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_fabbisogno_effe() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_fabbisogno_effe", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_fabbisogno_effe0() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_fabbisogno_effe0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_limite_relativi() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_limite_relativi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_necessari_al_ri() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_necessari_al_ri", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_a_tras() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_a_tras", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_a_umid() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_a_umid", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_agli_a() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_agli_a", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_ai_con() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_ai_con", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_ai_con0() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_ai_con0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_ai_con1() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_ai_con1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_ai_con10() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_ai_con10", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_ai_con11() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_ai_con11", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_ai_con12() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_ai_con12", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_ai_con13() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_ai_con13", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_ai_con14() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_ai_con14", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_ai_con2() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_ai_con2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_ai_con3() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_ai_con3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_ai_con4() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_ai_con4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_ai_con5() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_ai_con5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_ai_con6() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_ai_con6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_ai_con7() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_ai_con7", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_ai_con8() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_ai_con8", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_ai_con9() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_ai_con9", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_ai_lim() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_ai_lim", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_ai_lim0() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_ai_lim0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_ai_rec() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_ai_rec", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_ai_rec0() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_ai_rec0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_ai_ren() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_ai_ren", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_ai_ren0() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_ai_ren0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_ai_ren1() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_ai_ren1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_ai_ren10() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_ai_ren10", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_ai_ren2() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_ai_ren2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_ai_ren3() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_ai_ren3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_ai_ren4() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_ai_ren4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_ai_ren5() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_ai_ren5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_ai_ren6() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_ai_ren6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_ai_ren7() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_ai_ren7", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_ai_ren8() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_ai_ren8", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_ai_ren9() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_ai_ren9", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_ai_ris() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_ai_ris", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_ai_ris0() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_ai_ris0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_ai_ris1() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_ai_ris1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_ai_ris2() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_ai_ris2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_ai_ris3() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_ai_ris3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_ai_ris4() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_ai_ris4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_ai_ris5() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_ai_ris5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_ai_ris6() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_ai_ris6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_ai_ris7() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_ai_ris7", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_ai_ris8() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_ai_ris8", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_al_car() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_al_car", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_al_fab() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_al_fab", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_al_fab0() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_al_fab0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_al_fab1() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_al_fab1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_al_fab2() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_al_fab2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_al_fab3() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_al_fab3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_al_fab4() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_al_fab4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_al_fab5() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_al_fab5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_al_fab6() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_al_fab6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_al_fab7() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_al_fab7", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_al_mod() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_al_mod", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_al_mod0() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_al_mod0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_al_raf() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_al_raf", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_al_ren() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_al_ren", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_al_ren0() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_al_ren0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_al_ren1() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_al_ren1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_al_ren2() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_al_ren2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_al_ren3() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_al_ren3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_al_ris() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_al_ris", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_al_ris0() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_al_ris0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_al_sis() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_al_sis", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_al_tra() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_al_tra", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_alla_C() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_alla_C", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_alla_C0() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_alla_C0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_alla_c1() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_alla_c1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_alla_c2() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_alla_c2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_alla_i() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_alla_i", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_alle_p() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_alle_p", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_alle_p0() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_alle_p0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_alle_p1() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_alle_p1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_alle_p10() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_alle_p10", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_alle_p11() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_alle_p11", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_alle_p12() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_alle_p12", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_alle_p13() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_alle_p13", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_alle_p2() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_alle_p2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_alle_p3() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_alle_p3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_alle_p4() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_alle_p4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_alle_p5() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_alle_p5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_alle_p6() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_alle_p6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_alle_p7() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_alle_p7", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_alle_p8() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_alle_p8", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valori_relativi_alle_p9() As String
            Get
                Return ResourceManager.GetString("Calcolo_valori_relativi_alle_p9", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_valutazione_economica_() As String
            Get
                Return ResourceManager.GetString("Calcolo_valutazione_economica_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_verifiche_di_legge() As String
            Get
                Return ResourceManager.GetString("Calcolo_verifiche_di_legge", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CALCOLO0() As String
            Get
                Return ResourceManager.GetString("CALCOLO0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo1() As String
            Get
                Return ResourceManager.GetString("Calcolo1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property caldaia() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("caldaia", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Caldaia_a_gas_con_bruciatore_a() As String
            Get
                Return ResourceManager.GetString("Caldaia_a_gas_con_bruciatore_a", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Caldaia_a_gasolio_biodiesel_co() As String
            Get
                Return ResourceManager.GetString("Caldaia_a_gasolio_biodiesel_co", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property caldaia2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("caldaia2", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Calibra_il_modello_br_font_col() As String
            Get
                Return ResourceManager.GetString("Calibra_il_modello_br_font_col", resourceCulture)
            End Get
        End Property
    End Module
End Namespace

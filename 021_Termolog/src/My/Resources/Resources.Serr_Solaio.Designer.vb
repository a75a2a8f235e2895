Option Strict On
Option Explicit On

Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property serr_Legno_duro_rovere_mogano_iroko() As String
            Get
                Return ResourceManager.GetString("serr_Legno_duro_rovere_mogano_iroko", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property serr_Legno_e_plastica_con_schiuma() As String
            Get
                Return ResourceManager.GetString("serr_Legno_e_plastica_con_schiuma", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property serr_Legno_e_plastica_senza_schiuma() As String
            Get
                Return ResourceManager.GetString("serr_Legno_e_plastica_senza_schiuma", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property serr_Legno_tenero() As String
            Get
                Return ResourceManager.GetString("serr_Legno_tenero", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property serr_Legno_tenero_pino_abete_larice() As String
            Get
                Return ResourceManager.GetString("serr_Legno_tenero_pino_abete_larice", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property serr_Media_permeabilità_all_aria() As String
            Get
                Return ResourceManager.GetString("serr_Media_permeabilità_all_aria", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property serr_Metallo() As String
            Get
                Return ResourceManager.GetString("serr_Metallo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property serr_Metallo_Legno() As String
            Get
                Return ResourceManager.GetString("serr_Metallo_Legno", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property serr_Nessuna_chiusura() As String
            Get
                Return ResourceManager.GetString("serr_Nessuna_chiusura", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property serr_Nessuna_schermatura() As String
            Get
                Return ResourceManager.GetString("serr_Nessuna_schermatura", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property serr_NuovoSerramento() As String
            Get
                Return ResourceManager.GetString("serr_NuovoSerramento", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property serr_Ovale() As String
            Get
                Return ResourceManager.GetString("serr_Ovale", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property serr_ovale_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("serr_ovale_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property serr_ovale_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("serr_ovale_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property serr_Persiane() As String
            Get
                Return ResourceManager.GetString("serr_Persiane", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property serr_Plastica() As String
            Get
                Return ResourceManager.GetString("serr_Plastica", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property serr_poligonale_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("serr_poligonale_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property serr_poligonale_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("serr_poligonale_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property serr_Poligono() As String
            Get
                Return ResourceManager.GetString("serr_Poligono", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property serr_Poliuretano() As String
            Get
                Return ResourceManager.GetString("serr_Poliuretano", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property serr_Primo_serramento() As String
            Get
                Return ResourceManager.GetString("serr_Primo_serramento", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property serr_PVC_profilo_vuoto() As String
            Get
                Return ResourceManager.GetString("serr_PVC_profilo_vuoto", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property serr_quadrato_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("serr_quadrato_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property serr_quadrato_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("serr_quadrato_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property serr_Rettangolo() As String
            Get
                Return ResourceManager.GetString("serr_Rettangolo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property serr_SalvaSerramento() As String
            Get
                Return ResourceManager.GetString("serr_SalvaSerramento", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property serr_Secondo_serramento() As String
            Get
                Return ResourceManager.GetString("serr_Secondo_serramento", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property serr_Semicerchio() As String
            Get
                Return ResourceManager.GetString("serr_Semicerchio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property serr_Senza_taglio_termico() As String
            Get
                Return ResourceManager.GetString("serr_Senza_taglio_termico", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property serr_Singolo_vetro() As String
            Get
                Return ResourceManager.GetString("serr_Singolo_vetro", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property serr_Spessore_trasversale() As String
            Get
                Return ResourceManager.GetString("serr_Spessore_trasversale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property serr_StampaIlSerramento() As String
            Get
                Return ResourceManager.GetString("serr_StampaIlSerramento", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property serr_Tapparelle() As String
            Get
                Return ResourceManager.GetString("serr_Tapparelle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property serr_Telaio_in_legno_o_telaio_in_plastica() As String
            Get
                Return ResourceManager.GetString("serr_Telaio_in_legno_o_telaio_in_plastica", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property serr_Telaio_in_metallo_con_taglio_termico() As String
            Get
                Return ResourceManager.GetString("serr_Telaio_in_metallo_con_taglio_termico", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property serr_Telaio_in_metallo_senza_taglio_termico() As String
            Get
                Return ResourceManager.GetString("serr_Telaio_in_metallo_senza_taglio_termico", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property serr_Tenda() As String
            Get
                Return ResourceManager.GetString("serr_Tenda", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property serr_Tenda_avvolgibile() As String
            Get
                Return ResourceManager.GetString("serr_Tenda_avvolgibile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property serr_Tenda_veneziana() As String
            Get
                Return ResourceManager.GetString("serr_Tenda_veneziana", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property serr_Trapezio() As String
            Get
                Return ResourceManager.GetString("serr_Trapezio", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property serr_trapezio_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("serr_trapezio_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property serr_trapezio_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("serr_trapezio_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property serr_trapezioSimm_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("serr_trapezioSimm_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property serr_trapezioSimm_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("serr_trapezioSimm_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property serr_TrapezioSimmetrico() As String
            Get
                Return ResourceManager.GetString("serr_TrapezioSimmetrico", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property serr_Triangolo() As String
            Get
                Return ResourceManager.GetString("serr_Triangolo", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property serr_triangolo_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("serr_triangolo_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property serr_triangolo_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("serr_triangolo_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property serr_Triplo_vetro_con_doppio_rivestimento_basso_emissivo() As String
            Get
                Return ResourceManager.GetString("serr_Triplo_vetro_con_doppio_rivestimento_basso_emissivo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property serr_Triplo_vetro_normale() As String
            Get
                Return ResourceManager.GetString("serr_Triplo_vetro_normale", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property serr_utente_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("serr_utente_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property serr_ValoriUtente() As String
            Get
                Return ResourceManager.GetString("serr_ValoriUtente", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property serr_Vetrata_doppia_con_bassa_emissivita() As String
            Get
                Return ResourceManager.GetString("serr_Vetrata_doppia_con_bassa_emissivita", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property serr_Vetrata_doppia_o_tripla() As String
            Get
                Return ResourceManager.GetString("serr_Vetrata_doppia_o_tripla", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property serr_Vetro_singolo() As String
            Get
                Return ResourceManager.GetString("serr_Vetro_singolo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SERRA_SOLARE() As String
            Get
                Return ResourceManager.GetString("SERRA_SOLARE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Serra_solare_0_il_ponte_termic() As String
            Get
                Return ResourceManager.GetString("Serra_solare_0_il_ponte_termic", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Serra_solare0() As String
            Get
                Return ResourceManager.GetString("Serra_solare0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Serra_solare1() As String
            Get
                Return ResourceManager.GetString("Serra_solare1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Serramenti() As String
            Get
                Return ResourceManager.GetString("Serramenti", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SERRAMENTI0() As String
            Get
                Return ResourceManager.GetString("SERRAMENTI0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property serramenti1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("serramenti1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Serramento() As String
            Get
                Return ResourceManager.GetString("Serramento", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Serramento_0_il_parametro_psiG() As String
            Get
                Return ResourceManager.GetString("Serramento_0_il_parametro_psiG", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Serramento_0_il_valore_dell_em() As String
            Get
                Return ResourceManager.GetString("Serramento_0_il_valore_dell_em", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Serramento_0_l_area_del_vetro_() As String
            Get
                Return ResourceManager.GetString("Serramento_0_l_area_del_vetro_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Serramento_0_la_trsnmisttanza_() As String
            Get
                Return ResourceManager.GetString("Serramento_0_la_trsnmisttanza_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property serramento_select() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("serramento_select", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property serramento_unselect() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("serramento_unselect", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Serre_solari() As String
            Get
                Return ResourceManager.GetString("Serre_solari", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Serre_solari0() As String
            Get
                Return ResourceManager.GetString("Serre_solari0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Servizio() As String
            Get
                Return ResourceManager.GetString("Servizio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property servizio_ACS_non_presente() As String
            Get
                Return ResourceManager.GetString("servizio_ACS_non_presente", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Servizio_di_acs_ass() As String
            Get
                Return ResourceManager.GetString("Servizio_di_acs_ass", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Servizio_di_acs_aut() As String
            Get
                Return ResourceManager.GetString("Servizio_di_acs_aut", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Servizio_di_acs_cen() As String
            Get
                Return ResourceManager.GetString("Servizio_di_acs_cen", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Servizio_di_acs_pres() As String
            Get
                Return ResourceManager.GetString("Servizio_di_acs_pres", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Servizio_di_illuminazione_ass() As String
            Get
                Return ResourceManager.GetString("Servizio_di_illuminazione_ass", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Servizio_di_illuminazione_pres() As String
            Get
                Return ResourceManager.GetString("Servizio_di_illuminazione_pres", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Servizio_di_raffrescamento_ass() As String
            Get
                Return ResourceManager.GetString("Servizio_di_raffrescamento_ass", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Servizio_di_raffrescamento_aut() As String
            Get
                Return ResourceManager.GetString("Servizio_di_raffrescamento_aut", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Servizio_di_raffrescamento_cen() As String
            Get
                Return ResourceManager.GetString("Servizio_di_raffrescamento_cen", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property servizio_di_raffrescamento_non() As String
            Get
                Return ResourceManager.GetString("servizio_di_raffrescamento_non", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Servizio_di_raffrescamento_pres() As String
            Get
                Return ResourceManager.GetString("Servizio_di_raffrescamento_pres", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Servizio_di_riscaldamento_asse() As String
            Get
                Return ResourceManager.GetString("Servizio_di_riscaldamento_asse", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Servizio_di_riscaldamento_auto() As String
            Get
                Return ResourceManager.GetString("Servizio_di_riscaldamento_auto", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Servizio_di_riscaldamento_cent() As String
            Get
                Return ResourceManager.GetString("Servizio_di_riscaldamento_cent", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Servizio_di_riscaldamento_pres() As String
            Get
                Return ResourceManager.GetString("Servizio_di_riscaldamento_pres", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Servizio_di_trasporto_ass() As String
            Get
                Return ResourceManager.GetString("Servizio_di_trasporto_ass", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Servizio_di_trasporto_pres() As String
            Get
                Return ResourceManager.GetString("Servizio_di_trasporto_pres", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Servizio_di_ventilazione_ass() As String
            Get
                Return ResourceManager.GetString("Servizio_di_ventilazione_ass", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Servizio_di_ventilazione_pres() As String
            Get
                Return ResourceManager.GetString("Servizio_di_ventilazione_pres", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Sett() As String
            Get
                Return ResourceManager.GetString("Sett", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Setta_il_valore_di_0_4_W_mK() As String
            Get
                Return ResourceManager.GetString("Setta_il_valore_di_0_4_W_mK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Setta_il_valore_di_2_W_mK() As String
            Get
                Return ResourceManager.GetString("Setta_il_valore_di_2_W_mK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Settembre() As String
            Get
                Return ResourceManager.GetString("Settembre", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SEZ_AMM() As String
            Get
                Return ResourceManager.GetString("SEZ_AMM", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Sez_Amm0() As String
            Get
                Return ResourceManager.GetString("Sez_Amm0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SEZ_URB() As String
            Get
                Return ResourceManager.GetString("SEZ_URB", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Sez_Urbana() As String
            Get
                Return ResourceManager.GetString("Sez_Urbana", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Sezione() As String
            Get
                Return ResourceManager.GetString("Sezione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Sezione_amministrativa_dell_ap() As String
            Get
                Return ResourceManager.GetString("Sezione_amministrativa_dell_ap", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Sezione_urbana() As String
            Get
                Return ResourceManager.GetString("Sezione_urbana", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Sezione_urbana_dell_appartamen() As String
            Get
                Return ResourceManager.GetString("Sezione_urbana_dell_appartamen", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Sezone_interna() As String
            Get
                Return ResourceManager.GetString("Sezone_interna", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Sfasamento_onda_termica_h() As String
            Get
                Return ResourceManager.GetString("Sfasamento_onda_termica_h", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Sfasamento_temporale() As String
            Get
                Return ResourceManager.GetString("Sfasamento_temporale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SFASAMENTO_TERMICO_DELL_INVOLU() As String
            Get
                Return ResourceManager.GetString("SFASAMENTO_TERMICO_DELL_INVOLU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property sfondi() As String
            Get
                Return ResourceManager.GetString("sfondi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property sfondo_copia() As String
            Get
                Return ResourceManager.GetString("sfondo_copia", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property sfondo_ruota() As String
            Get
                Return ResourceManager.GetString("sfondo_ruota", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property sfondo_specchia() As String
            Get
                Return ResourceManager.GetString("sfondo_specchia", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property sfondo_trasla() As String
            Get
                Return ResourceManager.GetString("sfondo_trasla", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SI() As String
            Get
                Return ResourceManager.GetString("SI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Si_consiglia_di_verificare_che() As String
            Get
                Return ResourceManager.GetString("Si_consiglia_di_verificare_che", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Si_desidera_eliminare_il_macch() As String
            Get
                Return ResourceManager.GetString("Si_desidera_eliminare_il_macch", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Si_desidera_eliminare_la_tipol() As String
            Get
                Return ResourceManager.GetString("Si_desidera_eliminare_la_tipol", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Si_desidera_eliminare_la_tipol0() As String
            Get
                Return ResourceManager.GetString("Si_desidera_eliminare_la_tipol0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Si_desidera_visualizzarne_l_el() As String
            Get
                Return ResourceManager.GetString("Si_desidera_visualizzarne_l_el", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Si_dichiara_ai_sensi_dell_art_() As String
            Get
                Return ResourceManager.GetString("Si_dichiara_ai_sensi_dell_art_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Si_è_verificato_un_problema_du() As String
            Get
                Return ResourceManager.GetString("Si_è_verificato_un_problema_du", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SI_priorità_forzo_parallelo() As String
            Get
                Return ResourceManager.GetString("SI_priorità_forzo_parallelo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Si_tenterà_comunque_di_aprire_() As String
            Get
                Return ResourceManager.GetString("Si_tenterà_comunque_di_aprire_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SI0() As String
            Get
                Return ResourceManager.GetString("SI0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Singola_unità_immobiliare_in_c() As String
            Get
                Return ResourceManager.GetString("Singola_unità_immobiliare_in_c", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Singola_unità_immobiliare_term() As String
            Get
                Return ResourceManager.GetString("Singola_unità_immobiliare_term", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property singolo() As String
            Get
                Return ResourceManager.GetString("singolo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Singolo_generatore_distribuzio() As String
            Get
                Return ResourceManager.GetString("Singolo_generatore_distribuzio", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property sintesi() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("sintesi", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Sistema_aeraulico_0_in_CENED_2() As String
            Get
                Return ResourceManager.GetString("Sistema_aeraulico_0_in_CENED_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Sistema_aeraulico_0_la_tempera() As String
            Get
                Return ResourceManager.GetString("Sistema_aeraulico_0_la_tempera", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Sistema_di_accumulo() As String
            Get
                Return ResourceManager.GetString("Sistema_di_accumulo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Sistema_di_accumulo_Riscaldame() As String
            Get
                Return ResourceManager.GetString("Sistema_di_accumulo_Riscaldame", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Sistema_di_distribuzione() As String
            Get
                Return ResourceManager.GetString("Sistema_di_distribuzione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Sistema_di_distribuzione_anali() As String
            Get
                Return ResourceManager.GetString("Sistema_di_distribuzione_anali", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Sistema_di_distribuzione_anali0() As String
            Get
                Return ResourceManager.GetString("Sistema_di_distribuzione_anali0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Sistema_di_distribuzione_anali1() As String
            Get
                Return ResourceManager.GetString("Sistema_di_distribuzione_anali1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Sistema_di_distribuzione_sempl() As String
            Get
                Return ResourceManager.GetString("Sistema_di_distribuzione_sempl", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Sistema_di_distribuzione_tabel() As String
            Get
                Return ResourceManager.GetString("Sistema_di_distribuzione_tabel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Sistema_di_distribuzione_tabel0() As String
            Get
                Return ResourceManager.GetString("Sistema_di_distribuzione_tabel0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Sistema_di_distribuzione_tabel1() As String
            Get
                Return ResourceManager.GetString("Sistema_di_distribuzione_tabel1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Sistema_di_raffrescamento_0_il_1() As String
            Get
                Return ResourceManager.GetString("Sistema_di_raffrescamento_0_il_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Sistema_di_riscaldamento_0_il_() As String
            Get
                Return ResourceManager.GetString("Sistema_di_riscaldamento_0_il_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Sistema_edificio_impianto() As String
            Get
                Return ResourceManager.GetString("Sistema_edificio_impianto", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SISTEMA_IMPIANTISTICO() As String
            Get
                Return ResourceManager.GetString("SISTEMA_IMPIANTISTICO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Sistema_impiantistico_0_non_ha() As String
            Get
                Return ResourceManager.GetString("Sistema_impiantistico_0_non_ha", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Sistema_impiantistico_0_non_ha0() As String
            Get
                Return ResourceManager.GetString("Sistema_impiantistico_0_non_ha0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Sistema_impiantistico_ACS() As String
            Get
                Return ResourceManager.GetString("Sistema_impiantistico_ACS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Sistema_impiantistico_ACS0() As String
            Get
                Return ResourceManager.GetString("Sistema_impiantistico_ACS0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Sistema_impiantistico_Raffresc() As String
            Get
                Return ResourceManager.GetString("Sistema_impiantistico_Raffresc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Sistema_impiantistico_Raffresc0() As String
            Get
                Return ResourceManager.GetString("Sistema_impiantistico_Raffresc0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Sistema_impiantistico_Riscalda() As String
            Get
                Return ResourceManager.GetString("Sistema_impiantistico_Riscalda", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Sistema_impiantistico_Riscalda0() As String
            Get
                Return ResourceManager.GetString("Sistema_impiantistico_Riscalda0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Sistema_Impiantistico0() As String
            Get
                Return ResourceManager.GetString("Sistema_Impiantistico0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Sistemi_di_automazione_ass() As String
            Get
                Return ResourceManager.GetString("Sistemi_di_automazione_ass", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Sistemi_di_automazione_e_controllo() As String
            Get
                Return ResourceManager.GetString("Sistemi_di_automazione_e_controllo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Sistemi_di_automazione_pres() As String
            Get
                Return ResourceManager.GetString("Sistemi_di_automazione_pres", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property sna() As String
            Get
                Return ResourceManager.GetString("sna", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Soffitti() As String
            Get
                Return ResourceManager.GetString("Soffitti", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Soffitto() As String
            Get
                Return ResourceManager.GetString("Soffitto", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property soffitto_select() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("soffitto_select", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property soffitto_unselect() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("soffitto_unselect", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property soffitto0() As String
            Get
                Return ResourceManager.GetString("soffitto0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property soffitto1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("soffitto1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Soggetto_certificatore() As String
            Get
                Return ResourceManager.GetString("Soggetto_certificatore", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Solai_prefabbricati_in_cls_tip() As String
            Get
                Return ResourceManager.GetString("Solai_prefabbricati_in_cls_tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Solai_sotto_ambienti_non_clima() As String
            Get
                Return ResourceManager.GetString("Solai_sotto_ambienti_non_clima", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Solaio_a_lastre_tralicciate_in() As String
            Get
                Return ResourceManager.GetString("Solaio_a_lastre_tralicciate_in", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Solaio_a_profilati_in_acciaio_() As String
            Get
                Return ResourceManager.GetString("Solaio_a_profilati_in_acciaio_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Solaio_a_profilati_in_acciaio_0() As String
            Get
                Return ResourceManager.GetString("Solaio_a_profilati_in_acciaio_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Solaio_contro_terra_in_calcest() As String
            Get
                Return ResourceManager.GetString("Solaio_contro_terra_in_calcest", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Solaio_contro_terra_in_calcest0() As String
            Get
                Return ResourceManager.GetString("Solaio_contro_terra_in_calcest0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Solaio_in_calcestruzzo_1_Rif_C() As String
            Get
                Return ResourceManager.GetString("Solaio_in_calcestruzzo_1_Rif_C", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Solaio_in_calcestruzzo_2_Rif_C() As String
            Get
                Return ResourceManager.GetString("Solaio_in_calcestruzzo_2_Rif_C", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Solaio_in_laterocemento_blocch() As String
            Get
                Return ResourceManager.GetString("Solaio_in_laterocemento_blocch", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Solaio_in_laterocemento_blocch0() As String
            Get
                Return ResourceManager.GetString("Solaio_in_laterocemento_blocch0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Solaio_in_laterocemento_blocch1() As String
            Get
                Return ResourceManager.GetString("Solaio_in_laterocemento_blocch1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Solaio_in_laterocemento_blocch2() As String
            Get
                Return ResourceManager.GetString("Solaio_in_laterocemento_blocch2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Solaio_in_legno_1_Rif_C() As String
            Get
                Return ResourceManager.GetString("Solaio_in_legno_1_Rif_C", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Solaio_in_legno_2_Rif_C() As String
            Get
                Return ResourceManager.GetString("Solaio_in_legno_2_Rif_C", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Solaio_in_legno_3_Rif_C() As String
            Get
                Return ResourceManager.GetString("Solaio_in_legno_3_Rif_C", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Solaio_in_legno_4_Rif_C() As String
            Get
                Return ResourceManager.GetString("Solaio_in_legno_4_Rif_C", resourceCulture)
            End Get
        End Property
    End Module
End Namespace

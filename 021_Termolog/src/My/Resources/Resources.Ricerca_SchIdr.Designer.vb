Option Strict On
Option Explicit On

Imports System

Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property Ricerca_in_corso() As String
            Get
                Return ResourceManager.GetString("Ricerca_in_corso", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ricerca_troppo_estesa() As String
            Get
                Return ResourceManager.GetString("Ricerca_troppo_estesa", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Riciclato() As String
            Get
                Return ResourceManager.GetString("Riciclato", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Riconfigura_la_relazione_per_e() As String
            Get
                Return ResourceManager.GetString("Riconfigura_la_relazione_per_e", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Riconfigura_la_relazione_per_e0() As String
            Get
                Return ResourceManager.GetString("Riconfigura_la_relazione_per_e0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Riconoscimento_automatico_loca() As String
            Get
                Return ResourceManager.GetString("Riconoscimento_automatico_loca", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Riconoscimento_automatico_loca0() As String
            Get
                Return ResourceManager.GetString("Riconoscimento_automatico_loca0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Riconoscimento_automatico_loca00() As String
            Get
                Return ResourceManager.GetString("Riconoscimento_automatico_loca00", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Rid_CO2() As String
            Get
                Return ResourceManager.GetString("Rid_CO2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Riduzione_percentuale_della_CO() As String
            Get
                Return ResourceManager.GetString("Riduzione_percentuale_della_CO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Rientrate_di_calore() As String
            Get
                Return ResourceManager.GetString("Rientrate_di_calore", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Rientrate_di_calore_per_irragg() As String
            Get
                Return ResourceManager.GetString("Rientrate_di_calore_per_irragg", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Rientrate_di_calore_per_trasmi() As String
            Get
                Return ResourceManager.GetString("Rientrate_di_calore_per_trasmi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property riepilogo_delle_geometrie_dell_ed() As String
            Get
                Return ResourceManager.GetString("riepilogo_delle_geometrie_dell_ed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Riepilogo_dispersioni_per_vent() As String
            Get
                Return ResourceManager.GetString("Riepilogo_dispersioni_per_vent", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Riepilogo_fabbisogno_di_energi() As String
            Get
                Return ResourceManager.GetString("Riepilogo_fabbisogno_di_energi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Riepilogo_fabbisogno_di_zona() As String
            Get
                Return ResourceManager.GetString("Riepilogo_fabbisogno_di_zona", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Rifiuti_solidi_urbani() As String
            Get
                Return ResourceManager.GetString("Rifiuti_solidi_urbani", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Riflettanza() As String
            Get
                Return ResourceManager.GetString("Riflettanza", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Rigenera_i_codici_degli_elemen() As String
            Get
                Return ResourceManager.GetString("Rigenera_i_codici_degli_elemen", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Rigenera_i_codici_degli_elemen0() As String
            Get
                Return ResourceManager.GetString("Rigenera_i_codici_degli_elemen0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Rilascia_il_generatore_su_una_() As String
            Get
                Return ResourceManager.GetString("Rilascia_il_generatore_su_una_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Rilascia_qui_per_condividere_n() As String
            Get
                Return ResourceManager.GetString("Rilascia_qui_per_condividere_n", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Rilievo_edificio() As String
            Get
                Return ResourceManager.GetString("Rilievo_edificio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Rinnovabile() As String
            Get
                Return ResourceManager.GetString("Rinnovabile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Rinnovabili() As String
            Get
                Return ResourceManager.GetString("Rinnovabili", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ripartitore_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ripartitore_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Ripartitori() As String
            Get
                Return ResourceManager.GetString("Ripartitori", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RIPARTIZIONE_DELL_ENERGIA_PRIM() As String
            Get
                Return ResourceManager.GetString("RIPARTIZIONE_DELL_ENERGIA_PRIM", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ripeti() As String
            Get
                Return ResourceManager.GetString("Ripeti", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ripeti_l_ultimo_comando() As String
            Get
                Return ResourceManager.GetString("Ripeti_l_ultimo_comando", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Riproporzionamento_fabbisogno_() As String
            Get
                Return ResourceManager.GetString("Riproporzionamento_fabbisogno_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Riproporzionamento_fabbisogno_0() As String
            Get
                Return ResourceManager.GetString("Riproporzionamento_fabbisogno_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Riqualificazione() As String
            Get
                Return ResourceManager.GetString("Riqualificazione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Riscaldamento() As String
            Get
                Return ResourceManager.GetString("Riscaldamento", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property riscaldamento_() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("riscaldamento_", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property riscaldamento_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("riscaldamento_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Riscaldamento_e_produzione_di_() As String
            Get
                Return ResourceManager.GetString("Riscaldamento_e_produzione_di_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Riscaldamento_ed_acqua_calda_s() As String
            Get
                Return ResourceManager.GetString("Riscaldamento_ed_acqua_calda_s", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RISCALDAMENTO_fabbisogni_di_en() As String
            Get
                Return ResourceManager.GetString("RISCALDAMENTO_fabbisogni_di_en", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RISCALDAMENTO_fabbisogni_di_en0() As String
            Get
                Return ResourceManager.GetString("RISCALDAMENTO_fabbisogni_di_en0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RISCALDAMENTO_Fabbisogni_di_in() As String
            Get
                Return ResourceManager.GetString("RISCALDAMENTO_Fabbisogni_di_in", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Riscaldamento_involucro() As String
            Get
                Return ResourceManager.GetString("Riscaldamento_involucro", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property riscaldamento0() As String
            Get
                Return ResourceManager.GetString("riscaldamento0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RISCALDAMENTO1() As String
            Get
                Return ResourceManager.GetString("RISCALDAMENTO1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RISCALDAMENTO2() As String
            Get
                Return ResourceManager.GetString("RISCALDAMENTO2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Risparmio() As String
            Get
                Return ResourceManager.GetString("Risparmio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Risparmio_annuo_raggiungibile() As String
            Get
                Return ResourceManager.GetString("Risparmio_annuo_raggiungibile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Risparmio_in_energia_primaria_() As String
            Get
                Return ResourceManager.GetString("Risparmio_in_energia_primaria_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Risparmio_kWh_m2() As String
            Get
                Return ResourceManager.GetString("Risparmio_kWh_m2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property risparmio2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("risparmio2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Ristrutturazione_rilevante_D_L() As String
            Get
                Return ResourceManager.GetString("Ristrutturazione_rilevante_D_L", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RISULTATI() As String
            Get
                Return ResourceManager.GetString("RISULTATI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property risultati_confronto() As String
            Get
                Return ResourceManager.GetString("risultati_confronto", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Risultati_di_calcolo() As String
            Get
                Return ResourceManager.GetString("Risultati_di_calcolo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Risultati_di_calcolo_del_ponte() As String
            Get
                Return ResourceManager.GetString("Risultati_di_calcolo_del_ponte", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Risultati_di_calcolo_del_serra() As String
            Get
                Return ResourceManager.GetString("Risultati_di_calcolo_del_serra", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Risultati_di_calcolo_della_str() As String
            Get
                Return ResourceManager.GetString("Risultati_di_calcolo_della_str", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Risultati_edificio_di_riferime() As String
            Get
                Return ResourceManager.GetString("Risultati_edificio_di_riferime", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RISULTATI_INTERMEDI_PER_IL_CAL() As String
            Get
                Return ResourceManager.GetString("RISULTATI_INTERMEDI_PER_IL_CAL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Risultati_intermedi_struttura_() As String
            Get
                Return ResourceManager.GetString("Risultati_intermedi_struttura_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Risultati_ricerca_di() As String
            Get
                Return ResourceManager.GetString("Risultati_ricerca_di", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Risultato_dell_importazione() As String
            Get
                Return ResourceManager.GetString("Risultato_dell_importazione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property rosso() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("rosso", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ruota_selezione() As String
            Get
                Return ResourceManager.GetString("ruota_selezione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property S_superficie_che_delimita_vers() As String
            Get
                Return ResourceManager.GetString("S_superficie_che_delimita_vers", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Sala_conferenze() As String
            Get
                Return ResourceManager.GetString("Sala_conferenze", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Salto_2_classi() As String
            Get
                Return ResourceManager.GetString("Salto_2_classi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Salva() As String
            Get
                Return ResourceManager.GetString("Salva", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Salva_grafico() As String
            Get
                Return ResourceManager.GetString("Salva_grafico", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Salva_i_dati_in_una_tabella_xl() As String
            Get
                Return ResourceManager.GetString("Salva_i_dati_in_una_tabella_xl", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Salva_il_documento_selezionato() As String
            Get
                Return ResourceManager.GetString("Salva_il_documento_selezionato", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Salva_il_file_corrente() As String
            Get
                Return ResourceManager.GetString("Salva_il_file_corrente", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Salva_il_grafico_come_immagine() As String
            Get
                Return ResourceManager.GetString("Salva_il_grafico_come_immagine", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Salva_il_grafico_corrente_come() As String
            Get
                Return ResourceManager.GetString("Salva_il_grafico_corrente_come", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Salva_il_progetto_corrente_in_() As String
            Get
                Return ResourceManager.GetString("Salva_il_progetto_corrente_in_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Salva_il_progetto_corrente_in_0() As String
            Get
                Return ResourceManager.GetString("Salva_il_progetto_corrente_in_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Salva_l_analisi_corrente() As String
            Get
                Return ResourceManager.GetString("Salva_l_analisi_corrente", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Salva_la_struttura() As String
            Get
                Return ResourceManager.GetString("Salva_la_struttura", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Salva_le_modifiche_effettuate_() As String
            Get
                Return ResourceManager.GetString("Salva_le_modifiche_effettuate_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Salva_tabella() As String
            Get
                Return ResourceManager.GetString("Salva_tabella", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Salvare_la_simulazione_corrent() As String
            Get
                Return ResourceManager.GetString("Salvare_la_simulazione_corrent", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Salvare_le_modifiche_() As String
            Get
                Return ResourceManager.GetString("Salvare_le_modifiche_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Salvare_le_modifiche_effettuat() As String
            Get
                Return ResourceManager.GetString("Salvare_le_modifiche_effettuat", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Salvataggio() As String
            Get
                Return ResourceManager.GetString("Salvataggio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SALVATAGGIO_AUTOMATICO_DISATTI() As String
            Get
                Return ResourceManager.GetString("SALVATAGGIO_AUTOMATICO_DISATTI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Salvataggio_automatico_disattivato() As String
            Get
                Return ResourceManager.GetString("Salvataggio_automatico_disattivato", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Salvataggio_dati() As String
            Get
                Return ResourceManager.GetString("Salvataggio_dati", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Salvataggio_dispersioni_1_2() As String
            Get
                Return ResourceManager.GetString("Salvataggio_dispersioni_1_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Salvataggio_dispersioni_1_20() As String
            Get
                Return ResourceManager.GetString("Salvataggio_dispersioni_1_20", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Salvataggio_dispersioni_2_2() As String
            Get
                Return ResourceManager.GetString("Salvataggio_dispersioni_2_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Salvataggio_dispersioni_2_20() As String
            Get
                Return ResourceManager.GetString("Salvataggio_dispersioni_2_20", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Salvataggio_effettuato() As String
            Get
                Return ResourceManager.GetString("Salvataggio_effettuato", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Salvataggio_effettuato0() As String
            Get
                Return ResourceManager.GetString("Salvataggio_effettuato0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Salvataggio_valorei_relativi_a() As String
            Get
                Return ResourceManager.GetString("Salvataggio_valorei_relativi_a", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Salvataggio_valori_relativi_al() As String
            Get
                Return ResourceManager.GetString("Salvataggio_valori_relativi_al", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Salvo_le_modifiche_effettuate() As String
            Get
                Return ResourceManager.GetString("Salvo_le_modifiche_effettuate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SCALA() As String
            Get
                Return ResourceManager.GetString("SCALA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Scala_mobile_0_la_somma_dei_te() As String
            Get
                Return ResourceManager.GetString("Scala_mobile_0_la_somma_dei_te", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Scala0() As String
            Get
                Return ResourceManager.GetString("Scala0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property scambi_di_energia_termica_tota() As String
            Get
                Return ResourceManager.GetString("scambi_di_energia_termica_tota", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property scambio_di_energia_termica_per() As String
            Get
                Return ResourceManager.GetString("scambio_di_energia_termica_per", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property scambio_di_energia_termica_per0() As String
            Get
                Return ResourceManager.GetString("scambio_di_energia_termica_per0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property scambio_di_energia_termica_tot() As String
            Get
                Return ResourceManager.GetString("scambio_di_energia_termica_tot", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property scambio_di_energia_termica_tot0() As String
            Get
                Return ResourceManager.GetString("scambio_di_energia_termica_tot0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Scarica_l_oggetto_condiviso_ne() As String
            Get
                Return ResourceManager.GetString("Scarica_l_oggetto_condiviso_ne", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Scegli_gli_elementi_dell_edifi() As String
            Get
                Return ResourceManager.GetString("Scegli_gli_elementi_dell_edifi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Scegliendo_il_calcolo_da_UNI_T() As String
            Get
                Return ResourceManager.GetString("Scegliendo_il_calcolo_da_UNI_T", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Scenari() As String
            Get
                Return ResourceManager.GetString("Scenari", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Scenari_e_15459() As String
            Get
                Return ResourceManager.GetString("Scenari_e_15459", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Scenario() As String
            Get
                Return ResourceManager.GetString("Scenario", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SCENARIO_Condizioni_STANDARD() As String
            Get
                Return ResourceManager.GetString("SCENARIO_Condizioni_STANDARD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Scenario_convenienza_economica() As String
            Get
                Return ResourceManager.GetString("Scenario_convenienza_economica", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SCENARIO_DIAGNOSI_Condizioni_T() As String
            Get
                Return ResourceManager.GetString("SCENARIO_DIAGNOSI_Condizioni_T", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Scenario_precalcolato_per_la_v() As String
            Get
                Return ResourceManager.GetString("Scenario_precalcolato_per_la_v", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Scenario_selezionato_br_font_c() As String
            Get
                Return ResourceManager.GetString("Scenario_selezionato_br_font_c", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Scenario_selezionato_br_font_c0() As String
            Get
                Return ResourceManager.GetString("Scenario_selezionato_br_font_c0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Scenarip_Selezionato_superbonus() As String
            Get
                Return ResourceManager.GetString("Scenarip_Selezionato_superbonus", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Scheda_opache() As String
            Get
                Return ResourceManager.GetString("Scheda_opache", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Scheda_ponti_termici() As String
            Get
                Return ResourceManager.GetString("Scheda_ponti_termici", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Scheda_precalcolate() As String
            Get
                Return ResourceManager.GetString("Scheda_precalcolate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Scheda_serramenti() As String
            Get
                Return ResourceManager.GetString("Scheda_serramenti", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Scheda_Str_su_terreno() As String
            Get
                Return ResourceManager.GetString("Scheda_Str_su_terreno", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property schema_biomassa() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("schema_biomassa", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property schema_boiler() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("schema_boiler", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property schema_C() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("schema_C", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property schema_caldaia() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("schema_caldaia", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property schema_caldaiagrande() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("schema_caldaiagrande", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property schema_cogeneratore() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("schema_cogeneratore", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property schema_fotovoltaico() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("schema_fotovoltaico", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property schema_H() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("schema_H", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property schema_L() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("schema_L", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property schema_pdcgeo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("schema_pdcgeo", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property schema_pdcgrande() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("schema_pdcgrande", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property schema_pdcsemplice() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("schema_pdcsemplice", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property schema_pompa_di_calore() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("schema_pompa_di_calore", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property schema_teleriscaldamento() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("schema_teleriscaldamento", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property schema1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("schema1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property schemaRC() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("schemaRC", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property scher_Altamente_traslucida_0_3() As String
            Get
                Return ResourceManager.GetString("scher_Altamente_traslucida_0_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property scher_Altamente_traslucida_0_5() As String
            Get
                Return ResourceManager.GetString("scher_Altamente_traslucida_0_5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property scher_Altamente_traslucida_0_9() As String
            Get
                Return ResourceManager.GetString("scher_Altamente_traslucida_0_9", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property scher_Altamente_traslucida_o_perforata() As String
            Get
                Return ResourceManager.GetString("scher_Altamente_traslucida_o_perforata", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property scher_Bianco() As String
            Get
                Return ResourceManager.GetString("scher_Bianco", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property scher_Esterna() As String
            Get
                Return ResourceManager.GetString("scher_Esterna", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property scher_Interna() As String
            Get
                Return ResourceManager.GetString("scher_Interna", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property scher_Mediamente_traslucida_0_1() As String
            Get
                Return ResourceManager.GetString("scher_Mediamente_traslucida_0_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property scher_Mediamente_traslucida_0_3() As String
            Get
                Return ResourceManager.GetString("scher_Mediamente_traslucida_0_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property scher_Mediamente_traslucida_0_7() As String
            Get
                Return ResourceManager.GetString("scher_Mediamente_traslucida_0_7", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property scher_Mediamente_traslucida_o_perforata() As String
            Get
                Return ResourceManager.GetString("scher_Mediamente_traslucida_o_perforata", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property scher_Nero() As String
            Get
                Return ResourceManager.GetString("scher_Nero", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property scher_Opaca() As String
            Get
                Return ResourceManager.GetString("scher_Opaca", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property scher_Opachi_0_1() As String
            Get
                Return ResourceManager.GetString("scher_Opachi_0_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property scher_Opachi_0_5() As String
            Get
                Return ResourceManager.GetString("scher_Opachi_0_5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property scher_Pastello() As String
            Get
                Return ResourceManager.GetString("scher_Pastello", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property scher_Poco_traslucida_0_05() As String
            Get
                Return ResourceManager.GetString("scher_Poco_traslucida_0_05", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property scher_Schermatura_esterna() As String
            Get
                Return ResourceManager.GetString("scher_Schermatura_esterna", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property scher_Schermatura_integrata_con_intercapedine_non_ventilata() As String
            Get
                Return ResourceManager.GetString("scher_Schermatura_integrata_con_intercapedine_non_ventilata", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property scher_Schermatura_integrata_con_intercapedine_ventilata_e__esterno() As String
            Get
                Return ResourceManager.GetString("scher_Schermatura_integrata_con_intercapedine_ventilata_e__esterno", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property scher_Schermatura_integrata_con_intercapedine_ventilata_e__interno() As String
            Get
                Return ResourceManager.GetString("scher_Schermatura_integrata_con_intercapedine_ventilata_e__interno", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property scher_Schermatura_interna() As String
            Get
                Return ResourceManager.GetString("scher_Schermatura_interna", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property scher_Scuro() As String
            Get
                Return ResourceManager.GetString("scher_Scuro", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property scher_Tendaggi_bianchi() As String
            Get
                Return ResourceManager.GetString("scher_Tendaggi_bianchi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property scher_Tessuti_colorati() As String
            Get
                Return ResourceManager.GetString("scher_Tessuti_colorati", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property scher_Tessuti_con_lamina_di_alluminio() As String
            Get
                Return ResourceManager.GetString("scher_Tessuti_con_lamina_di_alluminio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property scher_Veneziane_bianche() As String
            Get
                Return ResourceManager.GetString("scher_Veneziane_bianche", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property schermature() As String
            Get
                Return ResourceManager.GetString("schermature", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property schermature_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("schermature_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property schIdr_Allega() As String
            Get
                Return ResourceManager.GetString("schIdr_Allega", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property schIdr_Allega_alla_relazione_ex_Legge_10() As String
            Get
                Return ResourceManager.GetString("schIdr_Allega_alla_relazione_ex_Legge_10", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property schIdr_Doppio_click_per_espandere_comprimere_la_categoria() As String
            Get
                Return ResourceManager.GetString("schIdr_Doppio_click_per_espandere_comprimere_la_categoria", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property schIdr_I_file_richiesti_non_sono_disponibili_per_il_download() As String
            Get
                Return ResourceManager.GetString("schIdr_I_file_richiesti_non_sono_disponibili_per_il_download", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property schIdr_Il_computer_non_e_connesso_ad_internet_impossibile_scaricare_lo_schema() As String
            Get
                Return ResourceManager.GetString("schIdr_Il_computer_non_e_connesso_ad_internet_impossibile_scaricare_lo_schema", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property schIdr_Il_file_richiesto_non_e_disponibile() As String
            Get
                Return ResourceManager.GetString("schIdr_Il_file_richiesto_non_e_disponibile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property schIdr_Non_e_possibile_recuperare_lo_schema_richiesto() As String
            Get
                Return ResourceManager.GetString("schIdr_Non_e_possibile_recuperare_lo_schema_richiesto", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property schIdr_Per_visualizzare_questo_schema_e_necessario_il_modulo_() As String
            Get
                Return ResourceManager.GetString("schIdr_Per_visualizzare_questo_schema_e_necessario_il_modulo_", resourceCulture)
            End Get
        End Property
    End Module
End Namespace

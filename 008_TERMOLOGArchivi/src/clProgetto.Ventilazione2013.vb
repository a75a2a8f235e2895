' Enums of the 2013 ventilation tables (UNI/TS 11300) that clZonaRiscaldata_11300.RamificazioniUmDeum reads; members in the order the tables name them.
Partial Public Class clProgetto

    Public Enum E_TIPO_COSTRUZIONE_2013
        E_TIPO_COSTRUZIONE_2013_STANDARD
        E_TIPO_COSTRUZIONE_2013_AERATA
    End Enum

    Public Enum E_TIPO_ESPOSIZIONE_2013
        E_TIPO_ESPOSIZIONE_2013_ESTERNO
        E_TIPO_ESPOSIZIONE_2013_INTERNO
    End Enum

    Public Enum E_TIPO_PERMEABILITA_INVOLUCRO_2013
        E_TIPO_PERMEABILITA_INVOLUCRO_2013_LOW
        E_TIPO_PERMEABILITA_INVOLUCRO_2013_MID
        E_TIPO_PERMEABILITA_INVOLUCRO_2013_HIGH
    End Enum

    Public Enum E_TIPOLOGIA_AMBIENTE_2013
        E_1_1_Cucine
        E_1_1_Dormitori
        E_1_1_BagniWC
        E_1_1_Sanitari_singoli
        E_1_3_Corsie_reparto
        E_1_3_Locali_attrezzati
        E_1_3_Medici
        E_1_3_Cucine
        E_1_3_Mensa
        E_1_3_Commerciali_gestiti_da_privati
        E_1_3_Bagni_WC_degenze
        E_1_3_Bagni_WC_altri
        E_2_Aule_riunioni
        E_2_Aule_lezione
        E_2_Biblioteche_sale_lettura_e_studio
        E_2_Laboratori_universitari
        E_2_Gallerie_d_arte
        E_2_Bagni_WC
        E_2_Cucine
        E_3_Ambienti_multifunzionali_ad_alta_densita_di_affollamento
        E_3_Atrii_spogliatoi_Banchine
        E_3_Biglietterie
        E_3_Biblioteche_sale_lettura_studio_e_consultazione
        E_3_Chiese_luoghi_di_culto
        E_3_Mense
        E_3_Sale_riunioni
        E_3_Sale_riunioni_a_forte_concentrazione
        E_3_Area_di_accettazione
        E_3_Bagni_WC
        E_3_Cucine
        E_4_1_Lavanderie
        E_4_1_Cucine
        E_4_1_Pulitura_vestiario
        E_4_1_Servizi_igienici
        E_4_1_Servizi_igienici_senza_docce
        E_4_2_Biblioteche_sale_di_lettura_studio_consultazione
        E_4_2_Biblioteche_sale_di_conservazione
        E_4_2_Biblioteche_archivi
        E_4_2_Bagni_WC
        E_4_2_Luoghi_di_culto
        E_4_2_Mostre_locali_espositivi
        E_4_2_Altre_strutture
        E_4_2_Altre_strutture_bagni_WC
        E_4_3_Bar_Sale_da_te
        E_4_3_Bar_Sale_biliardo_flipper
        E_4_3_Bar_Mense
        E_4_3_Bar_Cucine
        E_4_3_Bar_Bagni_WC
        E_4_3_Ristoranti_Sale_da_pranzo
        E_4_3_Ristoranti_catering
        E_4_3_Ristoranti_Mense
        E_4_3_Ristoranti_Pizzerie
        E_4_3_Ristoranti_Cucine
        E_4_3_Ristoranti_Bagni_WC
        E_4_3_Sale_da_ballo_discoteche_Sale_da_ballo
        E_4_3_Sale_da_ballo_discoteche_Servizi_igienici
        E_4_3_Sale_da_ballo_discoteche_Servizi_igienici_senza_docce
        E_5_Palestre_aree_deambulazione
        E_5_Palestre_campo_di_gioco_senza_spettatori
        E_5_Piscine_campo_di_gioco_senza_spettatori
        E_5_Palestre_campo_di_gioco_con_spettatori
        E_5_Piscine_campo_di_gioco_con_spettatori
        E_5_Palestre_spogliatoi_servizi
        E_5_Luoghi_sport_scolastici
        E_5_Impianti_sport_acquatici_senza_tribune_aree_conviviali
        E_5_Impianti_sport_acquatici_senza_tribune_bagni_WC
        E_6_1_Biglietterie
        E_6_1_Aree_commerciali
        E_6_1_Servizi_igienici
        E_6_1_Servizi_igienici_senza_docce
        E_6_2_Basiliche_e_Cattedrali_navate
        E_6_2_Chiese_o_cappelle
        E_6_2_Grandi_musei_spazi_espositivi
        E_6_2_Biglietterie
        E_6_2_Servizi_igienici
        E_6_3_Sale_uffici
        E_6_3_Servizi_Igienici_IMPIANTI
        E_6_3_IMPIANTI_Servizi_igienici_senza_docce
        E_7_Autoservizi_Uffici
        E_7_Autoservizi_Sale_manutenzione
        E_7_Autoservizi_Servizi_igienici
        E_7_Autoservizi_Servizi_igienici_senza_docce
        E_7_Uffici_postali
        E_7_Uffici_postali_servizi_igienici
        E_7_Uffici_postali_servizi_igienici_senza_docce
        E_7_Aree_commerciali_e_magazzini_uffici_di_esposizione_merci
        E_7_Aree_commerciali_e_magazzini_servizi_igienici
        E_7_Aree_commerciali_e_magazzini_servizi_igienici_senza_docce
        E_7_Aree_commerciali_e_magazzini
        E_7_Aree_commerciali_e_magazzini_medicine
    End Enum

End Class

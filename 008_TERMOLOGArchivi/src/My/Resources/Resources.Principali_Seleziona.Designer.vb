Option Strict On
Option Explicit On

Namespace My.Resources

    Partial Public Module Resources

        Public ReadOnly Property PRINCIPALI_RISULTATI_DEL_CALCO0() As String
            Get
                Return ResourceManager.GetString("PRINCIPALI_RISULTATI_DEL_CALCO0",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property PrintHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PrintHS",resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property processo() As String
            Get
                Return ResourceManager.GetString("processo",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property profilo() As String
            Get
                Return ResourceManager.GetString("profilo",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Profondità_in_metri_del_radiat() As String
            Get
                Return ResourceManager.GetString("Profondità_in_metri_del_radiat",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property progetta_impianto_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("progetta_impianto_24",resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property progetta_impianto_42() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("progetta_impianto_42",resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Progetta_un_impianto_solare_fo() As String
            Get
                Return ResourceManager.GetString("Progetta_un_impianto_solare_fo",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Progetta_un_impianto_solare_te() As String
            Get
                Return ResourceManager.GetString("Progetta_un_impianto_solare_te",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property progetto_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("progetto_24",resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property progetto_cornice() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("progetto_cornice",resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Progetto_e_verifica_dell_isola() As String
            Get
                Return ResourceManager.GetString("Progetto_e_verifica_dell_isola",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property propano() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("propano",resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property punti() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("punti",resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property punto_blu() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("punto_blu",resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property punto_grigio_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("punto_grigio_24",resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property punto_rosso() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("punto_rosso",resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property punto_rosso_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("punto_rosso_24",resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property punto_verde_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("punto_verde_24",resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Puoi_selezionare_solo_i_file_r() As String
            Get
                Return ResourceManager.GetString("Puoi_selezionare_solo_i_file_r",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property quantita() As String
            Get
                Return ResourceManager.GetString("quantita",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property quantità_di_umidità() As String
            Get
                Return ResourceManager.GetString("quantità_di_umidità",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Questa_funzione_è_disponibile_0() As String
            Get
                Return ResourceManager.GetString("Questa_funzione_è_disponibile_0",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Questa_funzione_non_è_attiva_n() As String
            Get
                Return ResourceManager.GetString("Questa_funzione_non_è_attiva_n",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Questo_materiale_è_protetto_e_() As String
            Get
                Return ResourceManager.GetString("Questo_materiale_è_protetto_e_",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property raccolta_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("raccolta_24",resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property raccorda_pareti_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("raccorda_pareti_16",resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Radiatore() As String
            Get
                Return ResourceManager.GetString("Radiatore",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property RADIATORE_() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RADIATORE_",resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Radiatore_con_coefficiente_n_n() As String
            Get
                Return ResourceManager.GetString("Radiatore_con_coefficiente_n_n",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Radiatore_con_percentuale_di_c() As String
            Get
                Return ResourceManager.GetString("Radiatore_con_percentuale_di_c",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Radiatore_con_potenza_assegnat() As String
            Get
                Return ResourceManager.GetString("Radiatore_con_potenza_assegnat",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property RADIATORE0() As String
            Get
                Return ResourceManager.GetString("RADIATORE0",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Radiatori_su_parete_esterna_is() As String
            Get
                Return ResourceManager.GetString("Radiatori_su_parete_esterna_is",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Radiatori_su_parete_interna() As String
            Get
                Return ResourceManager.GetString("Radiatori_su_parete_interna",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property radiazione_solare_diretta_inci() As String
            Get
                Return ResourceManager.GetString("radiazione_solare_diretta_inci",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property radiazione_solare_diretta_inci0() As String
            Get
                Return ResourceManager.GetString("radiazione_solare_diretta_inci0",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property radiazione_solare_diretta_inci1() As String
            Get
                Return ResourceManager.GetString("radiazione_solare_diretta_inci1",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property radiazione_solare_diretta_inci2() As String
            Get
                Return ResourceManager.GetString("radiazione_solare_diretta_inci2",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property radiazione_solare_diretta_inci3() As String
            Get
                Return ResourceManager.GetString("radiazione_solare_diretta_inci3",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Raffrescamento() As String
            Get
                Return ResourceManager.GetString("Raffrescamento",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property raffrescamento_generazione16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("raffrescamento_generazione16",resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property raffrescamento16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("raffrescamento16",resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property recenti() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("recenti",resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Rectangle_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Rectangle_2",resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property recupera_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("recupera_24",resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Recupero_di_un_edificio_esistente() As String
            Get
                Return ResourceManager.GetString("Recupero_di_un_edificio_esistente",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Recupero_di_un_edificio_esistente_dotato() As String
            Get
                Return ResourceManager.GetString("Recupero_di_un_edificio_esistente_dotato",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property recupero_edilizio() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("recupero_edilizio",resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Recupero_terminato() As String
            Get
                Return ResourceManager.GetString("Recupero_terminato",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property redo_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("redo_16",resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property redo_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("redo_24",resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property RefreshArrow_Green_16x16_72() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RefreshArrow_Green_16x16_72",resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Registra_nell_anagrafica_un_nu() As String
            Get
                Return ResourceManager.GetString("Registra_nell_anagrafica_un_nu",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Regolazione_manuale() As String
            Get
                Return ResourceManager.GetString("Regolazione_manuale",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Regolazione_manuale_termostato() As String
            Get
                Return ResourceManager.GetString("Regolazione_manuale_termostato",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Relazione_di_Termolog_EPiX_Rel() As String
            Get
                Return ResourceManager.GetString("Relazione_di_Termolog_EPiX_Rel",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property res() As String
            Get
                Return ResourceManager.GetString("res",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Residenza_civile() As String
            Get
                Return ResourceManager.GetString("Residenza_civile",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Residenziale() As String
            Get
                Return ResourceManager.GetString("Residenziale",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Resistenza_termica_dello_strat() As String
            Get
                Return ResourceManager.GetString("Resistenza_termica_dello_strat",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ribalta_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ribalta_16",resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Ricalcolo() As String
            Get
                Return ResourceManager.GetString("Ricalcolo",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Ricambio_d_aria_costante_e_pro() As String
            Get
                Return ResourceManager.GetString("Ricambio_d_aria_costante_e_pro",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Ricambio_d_aria_variabile_e_pr() As String
            Get
                Return ResourceManager.GetString("Ricambio_d_aria_variabile_e_pr",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property riciclabile_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("riciclabile_24",resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Riciclato() As String
            Get
                Return ResourceManager.GetString("Riciclato",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property riciclo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("riciclo",resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Riferimento_legislativo() As String
            Get
                Return ResourceManager.GetString("Riferimento_legislativo",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property rifiutisolidiurbani() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("rifiutisolidiurbani",resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property righelli_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("righelli_16",resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Rilasci_qui_un_immagine() As String
            Get
                Return ResourceManager.GetString("Rilasci_qui_un_immagine",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Rinnovabile() As String
            Get
                Return ResourceManager.GetString("Rinnovabile",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property rinomina_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("rinomina_24",resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Ripartitore() As String
            Get
                Return ResourceManager.GetString("Ripartitore",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ripartitore_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ripartitore_24",resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property RIPARTITORE0() As String
            Get
                Return ResourceManager.GetString("RIPARTITORE0",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Ripartitori() As String
            Get
                Return ResourceManager.GetString("Ripartitori",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Ripartizione_in_funzione_dei_m() As String
            Get
                Return ResourceManager.GetString("Ripartizione_in_funzione_dei_m",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Ripartizione_in_funzione_del_v() As String
            Get
                Return ResourceManager.GetString("Ripartizione_in_funzione_del_v",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Ripartizione_in_funzione_della() As String
            Get
                Return ResourceManager.GetString("Ripartizione_in_funzione_della",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Ripartizione_in_funzione_di_un() As String
            Get
                Return ResourceManager.GetString("Ripartizione_in_funzione_di_un",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Ripristinati_i_files() As String
            Get
                Return ResourceManager.GetString("Ripristinati_i_files",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Riqualificazione_energetica() As String
            Get
                Return ResourceManager.GetString("Riqualificazione_energetica",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Riqualificazione_energetica_intervento() As String
            Get
                Return ResourceManager.GetString("Riqualificazione_energetica_intervento",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Riqualificazione_energetica_ristrutturazione() As String
            Get
                Return ResourceManager.GetString("Riqualificazione_energetica_ristrutturazione",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Riqualificazione_energetica_sostituzione() As String
            Get
                Return ResourceManager.GetString("Riqualificazione_energetica_sostituzione",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property riqualificazione_involucro() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("riqualificazione_involucro",resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Riscaldamento() As String
            Get
                Return ResourceManager.GetString("Riscaldamento",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property riscaldamento_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("riscaldamento_16",resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property riscaldamento_generazione16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("riscaldamento_generazione16",resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property riscaldato_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("riscaldato_16",resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Riscaldatori_a_infrarossi() As String
            Get
                Return ResourceManager.GetString("Riscaldatori_a_infrarossi",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Riscaldatori_ad_infrarossi() As String
            Get
                Return ResourceManager.GetString("Riscaldatori_ad_infrarossi",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Ristoranti() As String
            Get
                Return ResourceManager.GetString("Ristoranti",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ristrutturazione_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ristrutturazione_16",resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Ristrutturazione_edilizia() As String
            Get
                Return ResourceManager.GetString("Ristrutturazione_edilizia",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ristrutturazione_impianto() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ristrutturazione_impianto",resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Ristrutturazione_importante() As String
            Get
                Return ResourceManager.GetString("Ristrutturazione_importante",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Ristrutturazione_importante_di_primo_livello() As String
            Get
                Return ResourceManager.GetString("Ristrutturazione_importante_di_primo_livello",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Ristrutturazione_importante_di_secondo_livello() As String
            Get
                Return ResourceManager.GetString("Ristrutturazione_importante_di_secondo_livello",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property risultati_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("risultati_16",resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Rocce_magmatiche_basalto() As String
            Get
                Return ResourceManager.GetString("Rocce_magmatiche_basalto",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Rocce_magmatiche_diorite() As String
            Get
                Return ResourceManager.GetString("Rocce_magmatiche_diorite",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Rocce_magmatiche_gabbro() As String
            Get
                Return ResourceManager.GetString("Rocce_magmatiche_gabbro",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Rocce_magmatiche_granito() As String
            Get
                Return ResourceManager.GetString("Rocce_magmatiche_granito",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Rocce_magmatiche_riolite() As String
            Get
                Return ResourceManager.GetString("Rocce_magmatiche_riolite",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Rocce_metamorfiche_anfibolite() As String
            Get
                Return ResourceManager.GetString("Rocce_metamorfiche_anfibolite",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Rocce_metamorfiche_gneiss() As String
            Get
                Return ResourceManager.GetString("Rocce_metamorfiche_gneiss",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Rocce_metamorfiche_marmo() As String
            Get
                Return ResourceManager.GetString("Rocce_metamorfiche_marmo",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Rocce_metamorfiche_micascisti() As String
            Get
                Return ResourceManager.GetString("Rocce_metamorfiche_micascisti",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Rocce_metamorfiche_quarzite() As String
            Get
                Return ResourceManager.GetString("Rocce_metamorfiche_quarzite",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Rocce_sedimentarie_arenaria() As String
            Get
                Return ResourceManager.GetString("Rocce_sedimentarie_arenaria",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Rocce_sedimentarie_argillose_l() As String
            Get
                Return ResourceManager.GetString("Rocce_sedimentarie_argillose_l",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Rocce_sedimentarie_calcare() As String
            Get
                Return ResourceManager.GetString("Rocce_sedimentarie_calcare",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Rocce_sedimentarie_marna() As String
            Get
                Return ResourceManager.GetString("Rocce_sedimentarie_marna",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ruota_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ruota_16",resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property ruota_sfondo_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ruota_sfondo_16",resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property sab() As String
            Get
                Return ResourceManager.GetString("sab",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Sale_da_ballo_e_discoteche() As String
            Get
                Return ResourceManager.GetString("Sale_da_ballo_e_discoteche",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property salva() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("salva",resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property salva_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("salva_16",resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property salva_condividi24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("salva_condividi24",resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Salva_diagramma() As String
            Get
                Return ResourceManager.GetString("Salva_diagramma",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property salva_nome_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("salva_nome_24",resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property salva_on_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("salva_on_16",resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Salva_tabella() As String
            Get
                Return ResourceManager.GetString("Salva_tabella",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Save_current_analysis() As String
            Get
                Return ResourceManager.GetString("Save_current_analysis",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Scala() As String
            Get
                Return ResourceManager.GetString("Scala",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property SCALA0() As String
            Get
                Return ResourceManager.GetString("SCALA0",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property scalamobile_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("scalamobile_16",resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property scalamobile_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("scalamobile_24",resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Scarica() As String
            Get
                Return ResourceManager.GetString("Scarica",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Scarica_l_elemento_selezionato() As String
            Get
                Return ResourceManager.GetString("Scarica_l_elemento_selezionato",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property SCEGLI_INTERVENTO() As String
            Get
                Return ResourceManager.GetString("SCEGLI_INTERVENTO",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property scenario_collettivo_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("scenario_collettivo_24",resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property scenario_selezionato_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("scenario_selezionato_24",resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property scenario_tutti_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("scenario_tutti_24",resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property schedulog_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("schedulog_24",resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property schema_35() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("schema_35",resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property schema_impianto_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("schema_impianto_24",resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property schemi_idraulici_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("schemi_idraulici_24",resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property SCHpresaesterno() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SCHpresaesterno",resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property SCHpresainterno() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SCHpresainterno",resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Scuola_con_settimana_corta() As String
            Get
                Return ResourceManager.GetString("Scuola_con_settimana_corta",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Scuola_con_settimana_lunga() As String
            Get
                Return ResourceManager.GetString("Scuola_con_settimana_lunga",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Scuro() As String
            Get
                Return ResourceManager.GetString("Scuro",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Se_il_problema_persiste_contat() As String
            Get
                Return ResourceManager.GetString("Se_il_problema_persiste_contat",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property search_glyph() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("search_glyph",resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Secondo_Legge_10_91_Realizzazi() As String
            Get
                Return ResourceManager.GetString("Secondo_Legge_10_91_Realizzazi",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property secondo_livello() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("secondo_livello",resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Segui_le_istruzioni_contenute_() As String
            Get
                Return ResourceManager.GetString("Segui_le_istruzioni_contenute_",resourceCulture)
            End Get
        End Property

        Public ReadOnly Property seleziona() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("seleziona",resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property SELEZIONA_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SELEZIONA_24",resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace

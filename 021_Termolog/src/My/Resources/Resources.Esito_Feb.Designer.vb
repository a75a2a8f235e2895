Option Strict On
Option Explicit On

Namespace My.Resources
    
    Partial Friend Module Resources
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Esito delle verifiche di legge.
        '''</summary>
        Friend ReadOnly Property Esito_delle_verifiche_di_legge() As String
            Get
                Return ResourceManager.GetString("Esito_delle_verifiche_di_legge", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Esponente della curva caratteristica (che esprime il rapporto tra la variazione della potenza lorda e la temperatura di mandata).
        '''</summary>
        Friend ReadOnly Property Esponente_della_curva_caratter() As String
            Get
                Return ResourceManager.GetString("Esponente_della_curva_caratter", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Esponente della curva caratteristica n (che esprime il rapporto tra la variazione della potenza e la variazione della temperatura).
        '''</summary>
        Friend ReadOnly Property Esponente_della_curva_caratter0() As String
            Get
                Return ResourceManager.GetString("Esponente_della_curva_caratter0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Esponente     della curva caratteristica “q” (che esprime il rapporto tra la variazione della potenza e la variazione della portata d’aria).
        '''</summary>
        Friend ReadOnly Property Esponente_della_curva_caratter1() As String
            Get
                Return ResourceManager.GetString("Esponente_della_curva_caratter1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Esporta.
        '''</summary>
        Friend ReadOnly Property ESPORTA() As String
            Get
                Return ResourceManager.GetString("ESPORTA", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Esporta APE.
        '''</summary>
        Friend ReadOnly Property Esporta_APE() As String
            Get
                Return ResourceManager.GetString("Esporta_APE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Esporta dati in vari formati.
        '''</summary>
        Friend ReadOnly Property Esporta_dati_in_vari_formati() As String
            Get
                Return ResourceManager.GetString("Esporta_dati_in_vari_formati", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Esporta i documenti da presentare per il deposito.
        '''</summary>
        Friend ReadOnly Property Esporta_i_documenti_da_present() As String
            Get
                Return ResourceManager.GetString("Esporta_i_documenti_da_present", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Esporta il computo in formato dll del Logical Tool.
        '''</summary>
        Friend ReadOnly Property Esporta_il_computo_in_formato_() As String
            Get
                Return ResourceManager.GetString("Esporta_il_computo_in_formato_", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Esporta il computo in formato rtf .
        '''</summary>
        Friend ReadOnly Property Esporta_il_computo_in_formato_0() As String
            Get
                Return ResourceManager.GetString("Esporta_il_computo_in_formato_0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Esporta il disegno in formato dxf.
        '''</summary>
        Friend ReadOnly Property Esporta_il_disegno_in_formato_() As String
            Get
                Return ResourceManager.GetString("Esporta_il_disegno_in_formato_", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Esporta il file in formato XML.
        '''</summary>
        Friend ReadOnly Property Esporta_il_file_in_formato_XML() As String
            Get
                Return ResourceManager.GetString("Esporta_il_file_in_formato_XML", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Esporta il foglio Excel richiesto.
        '''</summary>
        Friend ReadOnly Property Esporta_il_foglio_Excel_richie() As String
            Get
                Return ResourceManager.GetString("Esporta_il_foglio_Excel_richie", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Esporta_il_progetto_corrente_i() As String
            Get
                Return ResourceManager.GetString("Esporta_il_progetto_corrente_i", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Esporta in formato CasaClima.
        '''</summary>
        Friend ReadOnly Property Esporta_in_formato_CasaClima() As String
            Get
                Return ResourceManager.GetString("Esporta_in_formato_CasaClima", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Esporta in formato COMPULOG.
        '''</summary>
        Friend ReadOnly Property Esporta_in_formato_COMPULOG_co() As String
            Get
                Return ResourceManager.GetString("Esporta_in_formato_COMPULOG_co", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Esporta in formato Excel compatibile ed inserisce automaticamente i calcoli e i grafici..
        '''</summary>
        Friend ReadOnly Property Esporta_in_formato_Excel_compa() As String
            Get
                Return ResourceManager.GetString("Esporta_in_formato_Excel_compa", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Esporta in formato excel compatibile ed inserisce automaticamente i calcoli e i grafici.
        '''</summary>
        Friend ReadOnly Property Esporta_in_formato_excel_compa0() As String
            Get
                Return ResourceManager.GetString("Esporta_in_formato_excel_compa0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Esporta in formato IFC.
        '''</summary>
        Friend ReadOnly Property Esporta_in_formato_IFC_br() As String
            Get
                Return ResourceManager.GetString("Esporta_in_formato_IFC_br", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Esporta in formato Word compatibile..
        '''</summary>
        Friend ReadOnly Property Esporta_in_formato_Word_compat() As String
            Get
                Return ResourceManager.GetString("Esporta_in_formato_Word_compat", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Esporta l&apos;archivio per REVIT (AECOsim).
        '''</summary>
        Friend ReadOnly Property Esporta_l_archivio_per_REVIT_A() As String
            Get
                Return ResourceManager.GetString("Esporta_l_archivio_per_REVIT_A", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Esporta l&apos;attestato in formato PDF.
        '''</summary>
        Friend ReadOnly Property Esporta_l_attestato_in_formato() As String
            Get
                Return ResourceManager.GetString("Esporta_l_attestato_in_formato", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Esporta l&apos;edificio in formato 3DM (Rhinoceros).
        '''</summary>
        Friend ReadOnly Property Esporta_l_edificio_in_formato_() As String
            Get
                Return ResourceManager.GetString("Esporta_l_edificio_in_formato_", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Esporta la Diagnosi.
        '''</summary>
        Friend ReadOnly Property Esporta_la_diagnosi() As String
            Get
                Return ResourceManager.GetString("Esporta_la_diagnosi", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Esporta la relazione in formato PDF.
        '''</summary>
        Friend ReadOnly Property Esporta_la_relazione_in_format() As String
            Get
                Return ResourceManager.GetString("Esporta_la_relazione_in_format", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Esporta la relazione in formato PDF in automatico.
        '''</summary>
        Friend ReadOnly Property Esporta_la_relazione_in_format0() As String
            Get
                Return ResourceManager.GetString("Esporta_la_relazione_in_format0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Esporta la relazione in formato PDF senza disegni.
        '''</summary>
        Friend ReadOnly Property Esporta_la_relazione_in_format1() As String
            Get
                Return ResourceManager.GetString("Esporta_la_relazione_in_format1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Esporta la relazione in formato PDF senza intestazioni e piè di pagina.
        '''</summary>
        Friend ReadOnly Property Esporta_la_relazione_in_format2() As String
            Get
                Return ResourceManager.GetString("Esporta_la_relazione_in_format2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Esporta la relazione in formato Word compatibile ed elimina le intestazioni e pié di pagina automatici.
        '''</summary>
        Friend ReadOnly Property Esporta_la_relazione_in_format3() As String
            Get
                Return ResourceManager.GetString("Esporta_la_relazione_in_format3", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Esporta la relazione in formato word compatibile.
        '''</summary>
        Friend ReadOnly Property Esporta_la_relazione_in_format4() As String
            Get
                Return ResourceManager.GetString("Esporta_la_relazione_in_format4", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Esporta la tabella in formato excel compatibile.
        '''</summary>
        Friend ReadOnly Property Esporta_la_tabella_in_formato_() As String
            Get
                Return ResourceManager.GetString("Esporta_la_tabella_in_formato_", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Esporta le unità immobiliari in formato Excel.
        '''</summary>
        Friend ReadOnly Property Esporta_le_unità_immobiliari_i() As String
            Get
                Return ResourceManager.GetString("Esporta_le_unità_immobiliari_i", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Esporta le zone.
        '''</summary>
        Friend ReadOnly Property Esporta_le_zone() As String
            Get
                Return ResourceManager.GetString("Esporta_le_zone", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Esporta XML in formato CENED con log di caricamento.
        '''</summary>
        Friend ReadOnly Property Esporta_XML_in_formato_CENED_c() As String
            Get
                Return ResourceManager.GetString("Esporta_XML_in_formato_CENED_c", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Esporta XML in formato PROITACA.
        '''</summary>
        Friend ReadOnly Property Esporta_XML_in_formato_PROITAC() As String
            Get
                Return ResourceManager.GetString("Esporta_XML_in_formato_PROITAC", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Esporta XML in formato SACE con log di caricamento.
        '''</summary>
        Friend ReadOnly Property Esporta_XML_in_formato_SACE_co() As String
            Get
                Return ResourceManager.GetString("Esporta_XML_in_formato_SACE_co", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Esporta XML in formato SACERT.
        '''</summary>
        Friend ReadOnly Property Esporta_XML_in_formato_SACERT_() As String
            Get
                Return ResourceManager.GetString("Esporta_XML_in_formato_SACERT_", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Esporta XML in formato SICEE con log di caricamento.
        '''</summary>
        Friend ReadOnly Property Esporta_XML_in_formato_SICEE_c() As String
            Get
                Return ResourceManager.GetString("Esporta_XML_in_formato_SICEE_c", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Esporta XML in formato Ve.Net.
        '''</summary>
        Friend ReadOnly Property Esporta_XML_in_formato_Ve_Net_() As String
            Get
                Return ResourceManager.GetString("Esporta_XML_in_formato_Ve_Net_", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Esportazione.
        '''</summary>
        Friend ReadOnly Property Esportazione() As String
            Get
                Return ResourceManager.GetString("Esportazione", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Esportazione Attestato di Prestazione Energetica.
        '''</summary>
        Friend ReadOnly Property Esportazione_Attestato_di_Pres() As String
            Get
                Return ResourceManager.GetString("Esportazione_Attestato_di_Pres", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Esportazione conclusa.
        '''</summary>
        Friend ReadOnly Property Esportazione_conclusa() As String
            Get
                Return ResourceManager.GetString("Esportazione_conclusa", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Esportazione dati di calcolo.
        '''</summary>
        Friend ReadOnly Property Esportazione_dettagli_di_calco() As String
            Get
                Return ResourceManager.GetString("Esportazione_dettagli_di_calco", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Esportazione effettuata.
        '''</summary>
        Friend ReadOnly Property Esportazione_effettuata() As String
            Get
                Return ResourceManager.GetString("Esportazione_effettuata", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Esportazione effettuata correttamente.
        '''</summary>
        Friend ReadOnly Property Esportazione_effettuata_corret() As String
            Get
                Return ResourceManager.GetString("Esportazione_effettuata_corret", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Esportazione effettuata. Tipo di foglio: estivo.
        '''</summary>
        Friend ReadOnly Property Esportazione_effettuata_Ti_mos() As String
            Get
                Return ResourceManager.GetString("Esportazione_effettuata_Ti_mos", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Esportazione effettuata. Tipo di foglio: invernale.
        '''</summary>
        Friend ReadOnly Property Esportazione_effettuata_Ti_mos0() As String
            Get
                Return ResourceManager.GetString("Esportazione_effettuata_Ti_mos0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Esportazione effettuata.Tipo di foglio: estivo.
        '''</summary>
        Friend ReadOnly Property Esportazione_effettuata_Ti_mos1() As String
            Get
                Return ResourceManager.GetString("Esportazione_effettuata_Ti_mos1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Esposizione.
        '''</summary>
        Friend ReadOnly Property Esposizione() As String
            Get
                Return ResourceManager.GetString("Esposizione", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Espulsione.
        '''</summary>
        Friend ReadOnly Property Espulsione() As String
            Get
                Return ResourceManager.GetString("Espulsione", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Estendi la durata dei costi e dei parametri dell&apos;analisi a tutto il periodo di analisi.
        '''</summary>
        Friend ReadOnly Property Estendi_la_durata_dei_costi_e_() As String
            Get
                Return ResourceManager.GetString("Estendi_la_durata_dei_costi_e_", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Esterno.
        '''</summary>
        Friend ReadOnly Property Esterno() As String
            Get
                Return ResourceManager.GetString("Esterno", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Esterno con aree nette.
        '''</summary>
        Friend ReadOnly Property Esterno_con_aree_nette() As String
            Get
                Return ResourceManager.GetString("Esterno_con_aree_nette", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a ESTERNO DA ZONA NON RISCALDATA.
        '''</summary>
        Friend ReadOnly Property ESTERNO_DA_ZONA_NON_RISCALDATA() As String
            Get
                Return ResourceManager.GetString("ESTERNO_DA_ZONA_NON_RISCALDATA", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a ESTERNO.
        '''</summary>
        Friend ReadOnly Property ESTERNO0() As String
            Get
                Return ResourceManager.GetString("ESTERNO0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a esterno.
        '''</summary>
        Friend ReadOnly Property esterno1() As String
            Get
                Return ResourceManager.GetString("esterno1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property estivo_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("estivo_2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a etahru_eff_efficienza del recupero di calore del recuperatore sensibile su aria  [-].
        '''</summary>
        Friend ReadOnly Property etahru_eff_efficienza_del_recu() As String
            Get
                Return ResourceManager.GetString("etahru_eff_efficienza_del_recu", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a EXPORTED_ENERGIA_ESPORTATA.
        '''</summary>
        Friend ReadOnly Property EXPORTED_ENERGIA_ESPORTATA() As String
            Get
                Return ResourceManager.GetString("EXPORTED_ENERGIA_ESPORTATA", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a extraflusso termico dovuto alla struttura opaca j-esima [W/m2].
        '''</summary>
        Friend ReadOnly Property extraflusso_termico_dovuto_all() As String
            Get
                Return ResourceManager.GetString("extraflusso_termico_dovuto_all", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a f    Fattore di forma, funzione dell’interasse del tubo e del diametro esterno dello stesso.
        '''</summary>
        Friend ReadOnly Property f_Fattore_di_forma() As String
            Get
                Return ResourceManager.GetString("f_Fattore_di_forma", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a  Fabbisogni di energia termica.
        '''</summary>
        Friend ReadOnly Property Fabbisogni_di_energia_termica() As String
            Get
                Return ResourceManager.GetString("Fabbisogni_di_energia_termica", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Fabbisogni di energia termica.
        '''</summary>
        Friend ReadOnly Property Fabbisogni_di_energia_termica_() As String
            Get
                Return ResourceManager.GetString("Fabbisogni_di_energia_termica_", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a fabbisogni di energia termica.
        '''</summary>
        Friend ReadOnly Property Fabbisogni_di_energia_termica_0() As String
            Get
                Return ResourceManager.GetString("Fabbisogni_di_energia_termica_0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a fabbisogni di energia termica.
        '''</summary>
        Friend ReadOnly Property Fabbisogni_di_energia_termica_1() As String
            Get
                Return ResourceManager.GetString("Fabbisogni_di_energia_termica_1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a FABBISOGNI DI ENERGIA TERMICA.
        '''</summary>
        Friend ReadOnly Property FABBISOGNI_DI_ENERGIA_TERMICA_2() As String
            Get
                Return ResourceManager.GetString("FABBISOGNI_DI_ENERGIA_TERMICA_2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a FABBISOGNI DI ENERGIA TERMICA.
        '''</summary>
        Friend ReadOnly Property FABBISOGNI_DI_ENERGIA_TERMICA_3() As String
            Get
                Return ResourceManager.GetString("FABBISOGNI_DI_ENERGIA_TERMICA_3", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Fabbisogni di energia termica..
        '''</summary>
        Friend ReadOnly Property FABBISOGNI_DI_ENERGIA_TERMICA_4() As String
            Get
                Return ResourceManager.GetString("FABBISOGNI_DI_ENERGIA_TERMICA_4", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a FABBISOGNI DI ENERGIA TERMICA:.
        '''</summary>
        Friend ReadOnly Property FABBISOGNI_DI_ENERGIA_TERMICA0() As String
            Get
                Return ResourceManager.GetString("FABBISOGNI_DI_ENERGIA_TERMICA0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a FABBISOGNI TERMICI E FABBISOGNI DI ENERGIA PRIMARIA.
        '''</summary>
        Friend ReadOnly Property FABBISOGNI_TERMICI_E_FABBISOGN() As String
            Get
                Return ResourceManager.GetString("FABBISOGNI_TERMICI_E_FABBISOGN", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a FABBISOGNI TOTALI DI ENERGIA E DI ENERGIA PRIMARIA.
        '''</summary>
        Friend ReadOnly Property FABBISOGNI_TOTALI_DI_ENERGIA_E() As String
            Get
                Return ResourceManager.GetString("FABBISOGNI_TOTALI_DI_ENERGIA_E", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a fabbisogno aggiuntivo per ventole a funzionamento continuo [MJ].
        '''</summary>
        Friend ReadOnly Property fabbisogno_aggiuntivo_per_vent() As String
            Get
                Return ResourceManager.GetString("fabbisogno_aggiuntivo_per_vent", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a FABBISOGNO ANNUO DI ENERGIA PRIMARIA.
        '''</summary>
        Friend ReadOnly Property FABBISOGNO_ANNUO_DI_ENERGIA_PR() As String
            Get
                Return ResourceManager.GetString("FABBISOGNO_ANNUO_DI_ENERGIA_PR", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a FABBISOGNO ANNUO DI ENERGIA PRIMARIA.
        '''</summary>
        Friend ReadOnly Property FABBISOGNO_ANNUO_DI_ENERGIA_PR0() As String
            Get
                Return ResourceManager.GetString("FABBISOGNO_ANNUO_DI_ENERGIA_PR0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a FABBISOGNO ANNUO DI ENERGIA PRIMARIA.
        '''</summary>
        Friend ReadOnly Property FABBISOGNO_ANNUO_DI_ENERGIA_PR1() As String
            Get
                Return ResourceManager.GetString("FABBISOGNO_ANNUO_DI_ENERGIA_PR1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a FABBISOGNO DELLA BATTERIA.
        '''</summary>
        Friend ReadOnly Property FABBISOGNO_DELLA_BATTERIA() As String
            Get
                Return ResourceManager.GetString("FABBISOGNO_DELLA_BATTERIA", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Fabbisogno delle apparecchiature elettroniche ed elettriche: .
        '''</summary>
        Friend ReadOnly Property Fabbisogno_delle_apparecchiatu() As String
            Get
                Return ResourceManager.GetString("Fabbisogno_delle_apparecchiatu", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a FABBISOGNO DI ENERGIA.
        '''</summary>
        Friend ReadOnly Property FABBISOGNO_DI_ENERGIA() As String
            Get
                Return ResourceManager.GetString("FABBISOGNO_DI_ENERGIA", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a FABBISOGNO DI ENERGIA DI INVOLUCRO.
        '''</summary>
        Friend ReadOnly Property FABBISOGNO_DI_ENERGIA_DI_INVOL() As String
            Get
                Return ResourceManager.GetString("FABBISOGNO_DI_ENERGIA_DI_INVOL", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a FABBISOGNO DI ENERGIA ELETTRICA.
        '''</summary>
        Friend ReadOnly Property FABBISOGNO_DI_ENERGIA_ELETTRIC() As String
            Get
                Return ResourceManager.GetString("FABBISOGNO_DI_ENERGIA_ELETTRIC", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a fabbisogno di energia elettrica.
        '''</summary>
        Friend ReadOnly Property fabbisogno_di_energia_elettric0() As String
            Get
                Return ResourceManager.GetString("fabbisogno_di_energia_elettric0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Fabbisogno di energia elettrica.
        '''</summary>
        Friend ReadOnly Property FABBISOGNO_DI_ENERGIA_ELETTRIC1() As String
            Get
                Return ResourceManager.GetString("FABBISOGNO_DI_ENERGIA_ELETTRIC1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Fabbisogno di energia elettrica.
        '''</summary>
        Friend ReadOnly Property Fabbisogno_di_energia_elettric10() As String
            Get
                Return ResourceManager.GetString("Fabbisogno_di_energia_elettric10", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a FABBISOGNO DI ENERGIA ELETTRICA.
        '''</summary>
        Friend ReadOnly Property FABBISOGNO_DI_ENERGIA_ELETTRIC2() As String
            Get
                Return ResourceManager.GetString("FABBISOGNO_DI_ENERGIA_ELETTRIC2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Fabbisogno di energia elettrica.
        '''</summary>
        Friend ReadOnly Property FABBISOGNO_DI_ENERGIA_ELETTRIC3() As String
            Get
                Return ResourceManager.GetString("FABBISOGNO_DI_ENERGIA_ELETTRIC3", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Fabbisogno di energia elettrica.
        '''</summary>
        Friend ReadOnly Property FABBISOGNO_DI_ENERGIA_ELETTRIC4() As String
            Get
                Return ResourceManager.GetString("FABBISOGNO_DI_ENERGIA_ELETTRIC4", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a fabbisogno di energia elettrica.
        '''</summary>
        Friend ReadOnly Property fabbisogno_di_energia_elettric5() As String
            Get
                Return ResourceManager.GetString("fabbisogno_di_energia_elettric5", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a fabbisogno di energia elettrica.
        '''</summary>
        Friend ReadOnly Property fabbisogno_di_energia_elettric6() As String
            Get
                Return ResourceManager.GetString("fabbisogno_di_energia_elettric6", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a fabbisogno di energia elettrica.
        '''</summary>
        Friend ReadOnly Property fabbisogno_di_energia_elettric7() As String
            Get
                Return ResourceManager.GetString("fabbisogno_di_energia_elettric7", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Fabbisogno di energia elettrica.
        '''</summary>
        Friend ReadOnly Property Fabbisogno_di_energia_elettric8() As String
            Get
                Return ResourceManager.GetString("Fabbisogno_di_energia_elettric8", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Fabbisogno di energia elettrica.
        '''</summary>
        Friend ReadOnly Property Fabbisogno_di_energia_elettric9() As String
            Get
                Return ResourceManager.GetString("Fabbisogno_di_energia_elettric9", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a FABBISOGNO DI ENERGIA IN INGRESSO.
        '''</summary>
        Friend ReadOnly Property FABBISOGNO_DI_ENERGIA_IN_INGRE() As String
            Get
                Return ResourceManager.GetString("FABBISOGNO_DI_ENERGIA_IN_INGRE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a FABBISOGNO DI ENERGIA IN USCITA.
        '''</summary>
        Friend ReadOnly Property FABBISOGNO_DI_ENERGIA_IN_USCIT() As String
            Get
                Return ResourceManager.GetString("FABBISOGNO_DI_ENERGIA_IN_USCIT", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Fabbisogno di energia per acqua calda sanitaria: .
        '''</summary>
        Friend ReadOnly Property Fabbisogno_di_energia_per_acqu() As String
            Get
                Return ResourceManager.GetString("Fabbisogno_di_energia_per_acqu", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a FABBISOGNO DI ENERGIA PER ASCENSORI.
        '''</summary>
        Friend ReadOnly Property FABBISOGNO_DI_ENERGIA_PER_ASCE() As String
            Get
                Return ResourceManager.GetString("FABBISOGNO_DI_ENERGIA_PER_ASCE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a FABBISOGNO DI ENERGIA PER ILLUMINAZIONE.
        '''</summary>
        Friend ReadOnly Property FABBISOGNO_DI_ENERGIA_PER_ILLU() As String
            Get
                Return ResourceManager.GetString("FABBISOGNO_DI_ENERGIA_PER_ILLU", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a FABBISOGNO DI ENERGIA PER TRASPORTO PERSONE E MERCI.
        '''</summary>
        Friend ReadOnly Property FABBISOGNO_DI_ENERGIA_PER_TRAS() As String
            Get
                Return ResourceManager.GetString("FABBISOGNO_DI_ENERGIA_PER_TRAS", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Fabbisogno di energia primaria.
        '''</summary>
        Friend ReadOnly Property Fabbisogno_di_energia_primaria() As String
            Get
                Return ResourceManager.GetString("Fabbisogno_di_energia_primaria", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a fabbisogno di energia termica .
        '''</summary>
        Friend ReadOnly Property fabbisogno_di_energia_termica_() As String
            Get
                Return ResourceManager.GetString("fabbisogno_di_energia_termica_", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a fabbisogno di energia termica.
        '''</summary>
        Friend ReadOnly Property fabbisogno_di_energia_termica_0() As String
            Get
                Return ResourceManager.GetString("fabbisogno_di_energia_termica_0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Fabbisogno di energia termica.
        '''</summary>
        Friend ReadOnly Property fabbisogno_di_energia_termica_1() As String
            Get
                Return ResourceManager.GetString("fabbisogno_di_energia_termica_1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Fabbisogno di energia termica.
        '''</summary>
        Friend ReadOnly Property Fabbisogno_di_energia_termica_2() As String
            Get
                Return ResourceManager.GetString("Fabbisogno_di_energia_termica_2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Fabbisogno di energia termica.
        '''</summary>
        Friend ReadOnly Property Fabbisogno_di_energia_termica_3() As String
            Get
                Return ResourceManager.GetString("Fabbisogno_di_energia_termica_3", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Fabbisogno di energia termica.
        '''</summary>
        Friend ReadOnly Property Fabbisogno_di_energia_termica_4() As String
            Get
                Return ResourceManager.GetString("Fabbisogno_di_energia_termica_4", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Fabbisogno di integrazione del generatore.
        '''</summary>
        Friend ReadOnly Property Fabbisogno_di_integrazione_del() As String
            Get
                Return ResourceManager.GetString("Fabbisogno_di_integrazione_del", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a FABBISOGNO DI INVOLUCRO.
        '''</summary>
        Friend ReadOnly Property FABBISOGNO_DI_INVOLUCRO() As String
            Get
                Return ResourceManager.GetString("FABBISOGNO_DI_INVOLUCRO", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Fabbisogno di movimento.
        '''</summary>
        Friend ReadOnly Property Fabbisogno_di_movimento() As String
            Get
                Return ResourceManager.GetString("Fabbisogno_di_movimento", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a FABBISOGNO ENERGETICO ANNUO PER TRASPORTO PERSONE E MERCI.
        '''</summary>
        Friend ReadOnly Property FABBISOGNO_ENERGETICO_ANNUO_PE() As String
            Get
                Return ResourceManager.GetString("FABBISOGNO_ENERGETICO_ANNUO_PE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Fabbisogno_energetico_giornaliero.
        '''</summary>
        Friend ReadOnly Property Fabbisogno_energetico_giornali() As String
            Get
                Return ResourceManager.GetString("Fabbisogno_energetico_giornali", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Fabbisogno_energia_primaria.
        '''</summary>
        Friend ReadOnly Property Fabbisogno_energia_primaria() As String
            Get
                Return ResourceManager.GetString("Fabbisogno_energia_primaria", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a FABBISOGNO GLOBALE energia primaria.
        '''</summary>
        Friend ReadOnly Property FABBISOGNO_GLOBALE_energia_pri() As String
            Get
                Return ResourceManager.GetString("FABBISOGNO_GLOBALE_energia_pri", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a FABBISOGNO GLOBALE fabbisogni_orari_e_giornalieri_di_energia.
        '''</summary>
        Friend ReadOnly Property FABBISOGNO_GLOBALE_fabbisogni_() As String
            Get
                Return ResourceManager.GetString("FABBISOGNO_GLOBALE_fabbisogni_", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a fabbisogno ideale di energia termica per il raffrescamento e la deumidificazione [MJ].
        '''</summary>
        Friend ReadOnly Property fabbisogno_ideale_di_energia_t() As String
            Get
                Return ResourceManager.GetString("fabbisogno_ideale_di_energia_t", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a fabbisogno ideale di energia termica per il riscaldamento [MJ].
        '''</summary>
        Friend ReadOnly Property fabbisogno_ideale_di_energia_t0() As String
            Get
                Return ResourceManager.GetString("fabbisogno_ideale_di_energia_t0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a fabbisogno ideale netto di raffrescamento [MJ].
        '''</summary>
        Friend ReadOnly Property fabbisogno_ideale_netto_di_raf() As String
            Get
                Return ResourceManager.GetString("fabbisogno_ideale_netto_di_raf", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a fabbisogno ideale netto di riscaldamento [MJ].
        '''</summary>
        Friend ReadOnly Property fabbisogno_ideale_netto_di_ris() As String
            Get
                Return ResourceManager.GetString("fabbisogno_ideale_netto_di_ris", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Fabbisogno in condizioni di attivazione.
        '''</summary>
        Friend ReadOnly Property Fabbisogno_in_condizioni_di_at() As String
            Get
                Return ResourceManager.GetString("Fabbisogno_in_condizioni_di_at", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Fabbisogno in condizioni di avviamento.
        '''</summary>
        Friend ReadOnly Property Fabbisogno_in_condizioni_di_av() As String
            Get
                Return ResourceManager.GetString("Fabbisogno_in_condizioni_di_av", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Fabbisogno in condizioni di base.
        '''</summary>
        Friend ReadOnly Property Fabbisogno_in_condizioni_di_ba() As String
            Get
                Return ResourceManager.GetString("Fabbisogno_in_condizioni_di_ba", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a fabbisogno in ingresso al sottosistema di accumulo.
        '''</summary>
        Friend ReadOnly Property fabbisogno_in_ingresso_al_sott() As String
            Get
                Return ResourceManager.GetString("fabbisogno_in_ingresso_al_sott", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Fabbisogno in ingresso al sottosistema di accumulo.
        '''</summary>
        Friend ReadOnly Property fabbisogno_in_ingresso_al_sott0() As String
            Get
                Return ResourceManager.GetString("fabbisogno_in_ingresso_al_sott0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Fabbisogno in ingresso al sottosistema di accumulo.
        '''</summary>
        Friend ReadOnly Property fabbisogno_in_ingresso_al_sott1() As String
            Get
                Return ResourceManager.GetString("fabbisogno_in_ingresso_al_sott1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Fabbisogno in uscita al sottosistema di accumulo.
        '''</summary>
        Friend ReadOnly Property fabbisogno_in_uscita_al_sottos() As String
            Get
                Return ResourceManager.GetString("fabbisogno_in_uscita_al_sottos", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Fabbisogno in uscita al sottosistema di accumulo.
        '''</summary>
        Friend ReadOnly Property fabbisogno_in_uscita_al_sottos0() As String
            Get
                Return ResourceManager.GetString("fabbisogno_in_uscita_al_sottos0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Fabbisogno involucro.
        '''</summary>
        Friend ReadOnly Property Fabbisogno_involucro() As String
            Get
                Return ResourceManager.GetString("Fabbisogno_involucro", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Fabbisogno operativo con carico nominale.
        '''</summary>
        Friend ReadOnly Property Fabbisogno_operativo_con_caric() As String
            Get
                Return ResourceManager.GetString("Fabbisogno_operativo_con_caric", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Fabbisogno operativo senza carico nominale.
        '''</summary>
        Friend ReadOnly Property Fabbisogno_operativo_senza_car() As String
            Get
                Return ResourceManager.GetString("Fabbisogno_operativo_senza_car", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Fabbisogno per Illuminazione.
        '''</summary>
        Friend ReadOnly Property Fabbisogno_per_illuminazione() As String
            Get
                Return ResourceManager.GetString("Fabbisogno_per_illuminazione", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Fabbisogno per illuminazione annuo.
        '''</summary>
        Friend ReadOnly Property Fabbisogno_per_illuminazione_a() As String
            Get
                Return ResourceManager.GetString("Fabbisogno_per_illuminazione_a", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Fabbisogno per illuminazione diurno.
        '''</summary>
        Friend ReadOnly Property Fabbisogno_per_illuminazione_d() As String
            Get
                Return ResourceManager.GetString("Fabbisogno_per_illuminazione_d", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Fabbisogno_per_illuminazione_estivo.
        '''</summary>
        Friend ReadOnly Property Fabbisogno_per_illuminazione_e() As String
            Get
                Return ResourceManager.GetString("Fabbisogno_per_illuminazione_e", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Fabbisogno_per_illuminazione_invernale.
        '''</summary>
        Friend ReadOnly Property Fabbisogno_per_illuminazione_i() As String
            Get
                Return ResourceManager.GetString("Fabbisogno_per_illuminazione_i", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Fabbisogno per un ciclo con condizioni di prova diverse da base.
        '''</summary>
        Friend ReadOnly Property Fabbisogno_per_un_ciclo_con_co() As String
            Get
                Return ResourceManager.GetString("Fabbisogno_per_un_ciclo_con_co", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a fabbisogno specifico orario mensile di aria di rinnovo [MJ/mc-h].
        '''</summary>
        Friend ReadOnly Property fabbisogno_specifico_orario_me() As String
            Get
                Return ResourceManager.GetString("fabbisogno_specifico_orario_me", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Fac_simile.
        '''</summary>
        Friend ReadOnly Property Fac_simile() As String
            Get
                Return ResourceManager.GetString("Fac_simile", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Fac simile APE in formato PDF.
        '''</summary>
        Friend ReadOnly Property Fac_simile_APE_formato_PDF() As String
            Get
                Return ResourceManager.GetString("Fac_simile_APE_formato_PDF", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a fac simile di APE.
        '''</summary>
        Friend ReadOnly Property Fac_simile_di_APE() As String
            Get
                Return ResourceManager.GetString("Fac_simile_di_APE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property faccinaFelice_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("faccinaFelice_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property faccinaFelice_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("faccinaFelice_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property faccinaNeutra_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("faccinaNeutra_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property faccinaNeutra_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("faccinaNeutra_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property faccinaTriste_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("faccinaTriste_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property faccinaTriste_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("faccinaTriste_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a falda_allinea.
        '''</summary>
        Friend ReadOnly Property falda_allinea() As String
            Get
                Return ResourceManager.GetString("falda_allinea", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a falda_inclina.
        '''</summary>
        Friend ReadOnly Property falda_inclina() As String
            Get
                Return ResourceManager.GetString("falda_inclina", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a falda_spostapunto.
        '''</summary>
        Friend ReadOnly Property falda_spostapunto() As String
            Get
                Return ResourceManager.GetString("falda_spostapunto", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a falda_tagliapareti.
        '''</summary>
        Friend ReadOnly Property falda_tagliapareti() As String
            Get
                Return ResourceManager.GetString("falda_tagliapareti", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a falda_trasla.
        '''</summary>
        Friend ReadOnly Property falda_trasla() As String
            Get
                Return ResourceManager.GetString("falda_trasla", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a falda_traslatutte.
        '''</summary>
        Friend ReadOnly Property falda_traslatutte() As String
            Get
                Return ResourceManager.GetString("falda_traslatutte", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property fancoil_() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fancoil_", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Fattore adimensionale.
        '''</summary>
        Friend ReadOnly Property Fattore_adimensionale() As String
            Get
                Return ResourceManager.GetString("Fattore_adimensionale", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Fattore_carico.
        '''</summary>
        Friend ReadOnly Property Fattore_carico() As String
            Get
                Return ResourceManager.GetString("Fattore_carico", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a fattore che fornisce la quota di calore perso dallo scambiatore fumo dvero l&apos;ambiente. Questo fattore viene considerato nullo per generatori collocati all’esterno dell’involucro edilizio.
        '''</summary>
        Friend ReadOnly Property fattore_che_fornisce_la_quota_() As String
            Get
                Return ResourceManager.GetString("fattore_che_fornisce_la_quota_", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a fattore che fornisce la quota di calore perso dallo scambiatore fumo verso l&apos;ambiente. 0.
        '''</summary>
        Friend ReadOnly Property fattore_che_fornisce_la_quota_0() As String
            Get
                Return ResourceManager.GetString("fattore_che_fornisce_la_quota_0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a FATTORE DI ATTENUAZIONE DELL&apos;IRRADIANZA SOLARE [-].
        '''</summary>
        Friend ReadOnly Property FATTORE_DI_ATTENUAZIONE_DELL_I() As String
            Get
                Return ResourceManager.GetString("FATTORE_DI_ATTENUAZIONE_DELL_I", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Fattore di carico del generatore.
        '''</summary>
        Friend ReadOnly Property Fattore_di_carico_del_generato() As String
            Get
                Return ResourceManager.GetString("Fattore_di_carico_del_generato", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a fattore di carico del generatore.
        '''</summary>
        Friend ReadOnly Property Fattore_di_carico_del_generato0() As String
            Get
                Return ResourceManager.GetString("Fattore_di_carico_del_generato0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Fattore di carico del generatore.
        '''</summary>
        Friend ReadOnly Property fattore_di_carico_del_generato1() As String
            Get
                Return ResourceManager.GetString("fattore_di_carico_del_generato1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a fattore di carico del sottosistema.
        '''</summary>
        Friend ReadOnly Property fattore_di_carico_del_sottosis() As String
            Get
                Return ResourceManager.GetString("fattore_di_carico_del_sottosis", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a fattore di conversione in energia primaria [adim].
        '''</summary>
        Friend ReadOnly Property fattore_di_conversione_in_ener() As String
            Get
                Return ResourceManager.GetString("fattore_di_conversione_in_ener", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a fattore di correzione dello scambio termico convettivo [adim].
        '''</summary>
        Friend ReadOnly Property fattore_di_correzione_dello_sc() As String
            Get
                Return ResourceManager.GetString("fattore_di_correzione_dello_sc", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Fattore di correzione per isolamento irregolare.
        '''</summary>
        Friend ReadOnly Property Fattore_di_correzione_per_isol() As String
            Get
                Return ResourceManager.GetString("Fattore_di_correzione_per_isol", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Fattore_di_efficienza_dello_scambio_termico_interzonale.
        '''</summary>
        Friend ReadOnly Property Fattore_di_efficienza_dello_sc() As String
            Get
                Return ResourceManager.GetString("Fattore_di_efficienza_dello_sc", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a fattore di rendimento stagionale [&lt;= 0.96].
        '''</summary>
        Friend ReadOnly Property fattore_di_rendimento_stagiona() As String
            Get
                Return ResourceManager.GetString("fattore_di_rendimento_stagiona", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Fattore_di_resistenza_al_vapore.
        '''</summary>
        Friend ReadOnly Property Fattore_di_resistenza_al_vapor() As String
            Get
                Return ResourceManager.GetString("Fattore_di_resistenza_al_vapor", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Fattore_di_resistenza_al_vapore.
        '''</summary>
        Friend ReadOnly Property Fattore_di_resistenza_al_vapor0() As String
            Get
                Return ResourceManager.GetString("Fattore_di_resistenza_al_vapor0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Fattore di riduzione.
        '''</summary>
        Friend ReadOnly Property Fattore_di_riduzione() As String
            Get
                Return ResourceManager.GetString("Fattore_di_riduzione", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Fattore di scambio termico medio.
        '''</summary>
        Friend ReadOnly Property Fattore_di_scambio_termico_med() As String
            Get
                Return ResourceManager.GetString("Fattore_di_scambio_termico_med", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a FATTORE DI TRASMISSIONE SOLARE.
        '''</summary>
        Friend ReadOnly Property FATTORE_DI_TRASMISSIONE_SOLARE() As String
            Get
                Return ResourceManager.GetString("FATTORE_DI_TRASMISSIONE_SOLARE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Fattore_di_trasmissione_solare.
        '''</summary>
        Friend ReadOnly Property Fattore_di_trasmissione_solare0() As String
            Get
                Return ResourceManager.GetString("Fattore_di_trasmissione_solare0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a fattore di utilizzazione degli apporti solari [-].
        '''</summary>
        Friend ReadOnly Property fattore_di_utilizzazione_degli() As String
            Get
                Return ResourceManager.GetString("fattore_di_utilizzazione_degli", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Fattore_utilizzo.
        '''</summary>
        Friend ReadOnly Property Fattore_utilizzo() As String
            Get
                Return ResourceManager.GetString("Fattore_utilizzo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FavoriteStar_16x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FavoriteStar_16x16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Feb.
        '''</summary>
        Friend ReadOnly Property Feb() As String
            Get
                Return ResourceManager.GetString("Feb", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a FEB.
        '''</summary>
        Friend ReadOnly Property FEB0() As String
            Get
                Return ResourceManager.GetString("FEB0", resourceCulture)
            End Get
        End Property
    End Module
End Namespace

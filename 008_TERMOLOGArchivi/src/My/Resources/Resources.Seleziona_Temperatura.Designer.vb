Namespace My.Resources

    Partial Public Module Resources

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Seleziona_il_gruppo_che_vuoi_e() As String
            Get
                Return ResourceManager.GetString("Seleziona_il_gruppo_che_vuoi_e", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Seleziona_il_gruppo_che_vuoi_m() As String
            Get
                Return ResourceManager.GetString("Seleziona_il_gruppo_che_vuoi_m", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Seleziona_il_pacchetto_di_sinc() As String
            Get
                Return ResourceManager.GetString("Seleziona_il_pacchetto_di_sinc", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Seleziona_la_copia_di_backup_c() As String
            Get
                Return ResourceManager.GetString("Seleziona_la_copia_di_backup_c", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Seleziona_la_relazione_l_impia() As String
            Get
                Return ResourceManager.GetString("Seleziona_la_relazione_l_impia", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Seleziona_la_riga_da_eliminare() As String
            Get
                Return ResourceManager.GetString("Seleziona_la_riga_da_eliminare", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Seleziona_un_elemento() As String
            Get
                Return ResourceManager.GetString("Seleziona_un_elemento", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Seleziona_un_elemento_dalla_li() As String
            Get
                Return ResourceManager.GetString("Seleziona_un_elemento_dalla_li", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Seleziona_un_gruppo() As String
            Get
                Return ResourceManager.GetString("Seleziona_un_gruppo", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Seleziona_un_range_di_celle() As String
            Get
                Return ResourceManager.GetString("Seleziona_un_range_di_celle", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Seleziona_un_tipo_di_intervento() As String
            Get
                Return ResourceManager.GetString("Seleziona_un_tipo_di_intervento", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Seleziona_una_colonna_da_elimi() As String
            Get
                Return ResourceManager.GetString("Seleziona_una_colonna_da_elimi", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Seleziona_una_riga() As String
            Get
                Return ResourceManager.GetString("Seleziona_una_riga", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Seleziona_una_riga_da_eliminar() As String
            Get
                Return ResourceManager.GetString("Seleziona_una_riga_da_eliminar", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Selezionare_un_tubo_prima_di_p() As String
            Get
                Return ResourceManager.GetString("Selezionare_un_tubo_prima_di_p", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Selezionare_una_persona_o_impr() As String
            Get
                Return ResourceManager.GetString("Selezionare_una_persona_o_impr", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Semplice() As String
            Get
                Return ResourceManager.GetString("Semplice", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property separatore() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("separatore", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property serra_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("serra_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property serra_def_ridotto() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("serra_def_ridotto", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property serra_inferiore() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("serra_inferiore", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Serra_solare() As String
            Get
                Return ResourceManager.GetString("Serra_solare", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property serra_superiore() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("serra_superiore", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Serramento() As String
            Get
                Return ResourceManager.GetString("Serramento", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Servizi_di_approvigionamento() As String
            Get
                Return ResourceManager.GetString("Servizi_di_approvigionamento", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property sett() As String
            Get
                Return ResourceManager.GetString("sett", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Settembre() As String
            Get
                Return ResourceManager.GetString("Settembre", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Settimana() As String
            Get
                Return ResourceManager.GetString("Settimana", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property settimana_del_giorno() As String
            Get
                Return ResourceManager.GetString("settimana_del_giorno", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property settings() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("settings", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property SEZ_AMM() As String
            Get
                Return ResourceManager.GetString("SEZ_AMM", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property SEZ_URB() As String
            Get
                Return ResourceManager.GetString("SEZ_URB", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Sezione_amministrativa_dell_ap() As String
            Get
                Return ResourceManager.GetString("Sezione_amministrativa_dell_ap", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Sezione_urbana_dell_appartamen() As String
            Get
                Return ResourceManager.GetString("Sezione_urbana_dell_appartamen", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Si() As String
            Get
                Return ResourceManager.GetString("Si", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property si_è_cercato_di_duplicare_i_va() As String
            Get
                Return ResourceManager.GetString("si_è_cercato_di_duplicare_i_va", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Si_è_verificato_un_problema_du() As String
            Get
                Return ResourceManager.GetString("Si_è_verificato_un_problema_du", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property sing_ext() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("sing_ext", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property sing_int() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("sing_int", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Situazione_ante_operam() As String
            Get
                Return ResourceManager.GetString("Situazione_ante_operam", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property snap_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("snap_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property snapNO_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("snapNO_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property snapSI_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("snapSI_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Soffitti() As String
            Get
                Return ResourceManager.GetString("Soffitti", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property soffitto_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("soffitto_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property soffitto_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("soffitto_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property solaio_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("solaio_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property solaio_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("solaio_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property solare_foto_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("solare_foto_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property solare_fotovoltaico() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("solare_fotovoltaico", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property solare_fotovoltaico_42() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("solare_fotovoltaico_42", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property solare_termico_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("solare_termico_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property solare_termico_42() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("solare_termico_42", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Solo_ambiente_con_regolazione() As String
            Get
                Return ResourceManager.GetString("Solo_ambiente_con_regolazione", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Solo_climatica_compensazione_c() As String
            Get
                Return ResourceManager.GetString("Solo_climatica_compensazione_c", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Solo_di_zona() As String
            Get
                Return ResourceManager.GetString("Solo_di_zona", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Solo_per_singolo_ambiente() As String
            Get
                Return ResourceManager.GetString("Solo_per_singolo_ambiente", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Solo_zona_con_regolatore() As String
            Get
                Return ResourceManager.GetString("Solo_zona_con_regolatore", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property sonda_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("sonda_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property sonda_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("sonda_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Sorgente_esterna() As String
            Get
                Return ResourceManager.GetString("Sorgente_esterna", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property sostituisci_materiale_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("sostituisci_materiale_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property sostituisci_struttura_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("sostituisci_struttura_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Sostituzione_dell_impianto_di_() As String
            Get
                Return ResourceManager.GetString("Sostituzione_dell_impianto_di_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Sostituzione_di_serramento_con() As String
            Get
                Return ResourceManager.GetString("Sostituzione_di_serramento_con", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Sostituzione_di_struttura_con_() As String
            Get
                Return ResourceManager.GetString("Sostituzione_di_struttura_con_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property sostituzione_generatore() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("sostituzione_generatore", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Sostituzione_generatori_di_cal() As String
            Get
                Return ResourceManager.GetString("Sostituzione_generatori_di_cal", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property sottoinsiemi_35() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("sottoinsiemi_35", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property sottoscrizione() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("sottoscrizione", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property sottoscrizione_over() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("sottoscrizione_over", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property specchia_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("specchia_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property specchia_sfondo_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("specchia_sfondo_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Spegnimento() As String
            Get
                Return ResourceManager.GetString("Spegnimento", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Spessore() As String
            Get
                Return ResourceManager.GetString("Spessore", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Spessore_del_materiale_in_mill() As String
            Get
                Return ResourceManager.GetString("Spessore_del_materiale_in_mill", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property spinner_2024() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("spinner_2024", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property splash_2024() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("splash_2024", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property sposta_filo_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("sposta_filo_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property sposta_giu_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("sposta_giu_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property sposta_su_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("sposta_su_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property squadratura() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("squadratura", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property STAMPA() As String
            Get
                Return ResourceManager.GetString("STAMPA", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property stampa_() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("stampa_", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property stampa_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("stampa_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property stampa_ape_aqe_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("stampa_ape_aqe_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property stampa_L10() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("stampa_L10", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property stampa_progetto() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("stampa_progetto", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property stampa_relazione() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("stampa_relazione", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property stampa_rilievo_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("stampa_rilievo_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property stampa_schema_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("stampa_schema_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Stampa_una_relazione_della_str() As String
            Get
                Return ResourceManager.GetString("Stampa_una_relazione_della_str", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Statistica_della_potenza_orari() As String
            Get
                Return ResourceManager.GetString("Statistica_della_potenza_orari", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Step_0_Week_1_some_data_is_mis() As String
            Get
                Return ResourceManager.GetString("Step_0_Week_1_some_data_is_mis", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Step_0_Week_1_there_is_a_gap_i() As String
            Get
                Return ResourceManager.GetString("Step_0_Week_1_there_is_a_gap_i", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Sto_calcolando() As String
            Get
                Return ResourceManager.GetString("Sto_calcolando", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Strati() As String
            Get
                Return ResourceManager.GetString("Strati", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property String1() As String
            Get
                Return ResourceManager.GetString("String1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property String10() As String
            Get
                Return ResourceManager.GetString("String10", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property String11() As String
            Get
                Return ResourceManager.GetString("String11", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property String12() As String
            Get
                Return ResourceManager.GetString("String12", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property String13() As String
            Get
                Return ResourceManager.GetString("String13", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property String14() As String
            Get
                Return ResourceManager.GetString("String14", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property String15() As String
            Get
                Return ResourceManager.GetString("String15", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property String16() As String
            Get
                Return ResourceManager.GetString("String16", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property String17() As String
            Get
                Return ResourceManager.GetString("String17", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property String18() As String
            Get
                Return ResourceManager.GetString("String18", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property String19() As String
            Get
                Return ResourceManager.GetString("String19", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property String2() As String
            Get
                Return ResourceManager.GetString("String2", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property String20() As String
            Get
                Return ResourceManager.GetString("String20", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property String21() As String
            Get
                Return ResourceManager.GetString("String21", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property String22() As String
            Get
                Return ResourceManager.GetString("String22", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property String23() As String
            Get
                Return ResourceManager.GetString("String23", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property String24() As String
            Get
                Return ResourceManager.GetString("String24", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property String25() As String
            Get
                Return ResourceManager.GetString("String25", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property String26() As String
            Get
                Return ResourceManager.GetString("String26", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property String27() As String
            Get
                Return ResourceManager.GetString("String27", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property String28() As String
            Get
                Return ResourceManager.GetString("String28", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property String29() As String
            Get
                Return ResourceManager.GetString("String29", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property String3() As String
            Get
                Return ResourceManager.GetString("String3", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property String30() As String
            Get
                Return ResourceManager.GetString("String30", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property String31() As String
            Get
                Return ResourceManager.GetString("String31", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property String32() As String
            Get
                Return ResourceManager.GetString("String32", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property String33() As String
            Get
                Return ResourceManager.GetString("String33", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property String34() As String
            Get
                Return ResourceManager.GetString("String34", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property String35() As String
            Get
                Return ResourceManager.GetString("String35", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property String36() As String
            Get
                Return ResourceManager.GetString("String36", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property String37() As String
            Get
                Return ResourceManager.GetString("String37", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property String38() As String
            Get
                Return ResourceManager.GetString("String38", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property String39() As String
            Get
                Return ResourceManager.GetString("String39", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property String4() As String
            Get
                Return ResourceManager.GetString("String4", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property String40() As String
            Get
                Return ResourceManager.GetString("String40", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property String41() As String
            Get
                Return ResourceManager.GetString("String41", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property String42() As String
            Get
                Return ResourceManager.GetString("String42", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property String43() As String
            Get
                Return ResourceManager.GetString("String43", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property String44() As String
            Get
                Return ResourceManager.GetString("String44", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property String45() As String
            Get
                Return ResourceManager.GetString("String45", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property String46() As String
            Get
                Return ResourceManager.GetString("String46", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property String47() As String
            Get
                Return ResourceManager.GetString("String47", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property String48() As String
            Get
                Return ResourceManager.GetString("String48", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property String49() As String
            Get
                Return ResourceManager.GetString("String49", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property String5() As String
            Get
                Return ResourceManager.GetString("String5", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property String50() As String
            Get
                Return ResourceManager.GetString("String50", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property String51() As String
            Get
                Return ResourceManager.GetString("String51", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property String52() As String
            Get
                Return ResourceManager.GetString("String52", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property String6() As String
            Get
                Return ResourceManager.GetString("String6", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property String7() As String
            Get
                Return ResourceManager.GetString("String7", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property String8() As String
            Get
                Return ResourceManager.GetString("String8", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property String9() As String
            Get
                Return ResourceManager.GetString("String9", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Strisce_radianti_ad_acqua_a_va() As String
            Get
                Return ResourceManager.GetString("Strisce_radianti_ad_acqua_a_va", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Struttura_cemento_armato_pannelli_prefabbricati() As String
            Get
                Return ResourceManager.GetString("Struttura_cemento_armato_pannelli_prefabbricati", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Struttura_cemento_armato_vetro() As String
            Get
                Return ResourceManager.GetString("Struttura_cemento_armato_vetro", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Strutture() As String
            Get
                Return ResourceManager.GetString("Strutture", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property su_terreno_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("su_terreno_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property SUBALTERNO() As String
            Get
                Return ResourceManager.GetString("SUBALTERNO", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Subalterno_dell_appartamento() As String
            Get
                Return ResourceManager.GetString("Subalterno_dell_appartamento", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property SUP_LORDA() As String
            Get
                Return ResourceManager.GetString("SUP_LORDA", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property SUP_LORDA_m() As String
            Get
                Return ResourceManager.GetString("SUP_LORDA_m", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property SUP_UTILE() As String
            Get
                Return ResourceManager.GetString("SUP_UTILE", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property SUP_UTILE_m() As String
            Get
                Return ResourceManager.GetString("SUP_UTILE_m", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Superficie_di_pavimento_misura() As String
            Get
                Return ResourceManager.GetString("Superficie_di_pavimento_misura", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Superficie_utile_lorda_in_metr() As String
            Get
                Return ResourceManager.GetString("Superficie_utile_lorda_in_metr", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Superficie_utile_netta_in_metr() As String
            Get
                Return ResourceManager.GetString("Superficie_utile_netta_in_metr", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property T_di_riferimento_C() As String
            Get
                Return ResourceManager.GetString("T_di_riferimento_C", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property tabella_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tabella_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property tabellare_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tabellare_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property taglia_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("taglia_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property taglia_aree_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("taglia_aree_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Te_C_Valore_mensile_della_temp() As String
            Get
                Return ResourceManager.GetString("Te_C_Valore_mensile_della_temp", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property Team_Viewer_icon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Team_Viewer_icon", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Tecnico_abilitato() As String
            Get
                Return ResourceManager.GetString("Tecnico_abilitato", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property teleraffrescamento() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("teleraffrescamento", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property teleriscaldamento() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("teleriscaldamento", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Temperatura() As String
            Get
                Return ResourceManager.GetString("Temperatura", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property temperatura_blu_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("temperatura_blu_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Temperatura_C() As String
            Get
                Return ResourceManager.GetString("Temperatura_C", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property temperatura_dell_aria_esterna() As String
            Get
                Return ResourceManager.GetString("temperatura_dell_aria_esterna", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Temperatura_dell_aria_esterna0() As String
            Get
                Return ResourceManager.GetString("Temperatura_dell_aria_esterna0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Public ReadOnly Property Temperatura_dell_aria_interna() As String
            Get
                Return ResourceManager.GetString("Temperatura_dell_aria_interna", resourceCulture)
            End Get
        End Property
    End Module
End Namespace

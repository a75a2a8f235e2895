Option Strict On
Option Explicit On


Namespace My.Resources

    Partial Public Module Resources

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Lunghezza_del_tubo_in_uscita() As String
            Get
                Return ResourceManager.GetString("Lunghezza_del_tubo_in_uscita", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Luoghi_di_culto_mostre_e_musei() As String
            Get
                Return ResourceManager.GetString("Luoghi_di_culto_mostre_e_musei", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Luoghi_di_riunione() As String
            Get
                Return ResourceManager.GetString("Luoghi_di_riunione", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Maggio() As String
            Get
                Return ResourceManager.GetString("Maggio", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property man() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("man", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Manca_il_nome_del_contatto_da_() As String
            Get
                Return ResourceManager.GetString("Manca_il_nome_del_contatto_da_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Mancano_la_tua_email_e_passwor() As String
            Get
                Return ResourceManager.GetString("Mancano_la_tua_email_e_passwor", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Mancano_le_condizioni_al_conto() As String
            Get
                Return ResourceManager.GetString("Mancano_le_condizioni_al_conto", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Mancano_le_condizioni_al_conto0() As String
            Get
                Return ResourceManager.GetString("Mancano_le_condizioni_al_conto0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Mancano_le_condizioni_al_conto1() As String
            Get
                Return ResourceManager.GetString("Mancano_le_condizioni_al_conto1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property mano() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("mano", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property manuale_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("manuale_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property manuale1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("manuale1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property mar() As String
            Get
                Return ResourceManager.GetString("mar", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Marca() As String
            Get
                Return ResourceManager.GetString("Marca", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Marzo() As String
            Get
                Return ResourceManager.GetString("Marzo", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Massa_frontale() As String
            Get
                Return ResourceManager.GetString("Massa_frontale", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Materiale_non_consolidato_argi() As String
            Get
                Return ResourceManager.GetString("Materiale_non_consolidato_argi", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Materiale_non_consolidato_argi0() As String
            Get
                Return ResourceManager.GetString("Materiale_non_consolidato_argi0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Materiale_non_consolidato_argi1() As String
            Get
                Return ResourceManager.GetString("Materiale_non_consolidato_argi1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Materiale_non_consolidato_argi2() As String
            Get
                Return ResourceManager.GetString("Materiale_non_consolidato_argi2", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Materiale_non_consolidato_depo() As String
            Get
                Return ResourceManager.GetString("Materiale_non_consolidato_depo", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Materiale_non_consolidato_sabb() As String
            Get
                Return ResourceManager.GetString("Materiale_non_consolidato_sabb", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Materiale_non_consolidato_sabb0() As String
            Get
                Return ResourceManager.GetString("Materiale_non_consolidato_sabb0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Materiale_non_consolidato_torb() As String
            Get
                Return ResourceManager.GetString("Materiale_non_consolidato_torb", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Materiale_proveniente_da_ricic() As String
            Get
                Return ResourceManager.GetString("Materiale_proveniente_da_ricic", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property materiali_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("materiali_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property materiali_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("materiali_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Materiali_utente() As String
            Get
                Return ResourceManager.GetString("Materiali_utente", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Medio() As String
            Get
                Return ResourceManager.GetString("Medio", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Medio_Realizzazione_tra_il_197() As String
            Get
                Return ResourceManager.GetString("Medio_Realizzazione_tra_il_197", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property mer() As String
            Get
                Return ResourceManager.GetString("mer", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property mese_1() As String
            Get
                Return ResourceManager.GetString("mese_1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property mese_10() As String
            Get
                Return ResourceManager.GetString("mese_10", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property mese_11() As String
            Get
                Return ResourceManager.GetString("mese_11", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property mese_12() As String
            Get
                Return ResourceManager.GetString("mese_12", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property mese_2() As String
            Get
                Return ResourceManager.GetString("mese_2", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property mese_3() As String
            Get
                Return ResourceManager.GetString("mese_3", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property mese_4() As String
            Get
                Return ResourceManager.GetString("mese_4", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property mese_5() As String
            Get
                Return ResourceManager.GetString("mese_5", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property mese_6() As String
            Get
                Return ResourceManager.GetString("mese_6", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property mese_7() As String
            Get
                Return ResourceManager.GetString("mese_7", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property mese_8() As String
            Get
                Return ResourceManager.GetString("mese_8", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property mese_9() As String
            Get
                Return ResourceManager.GetString("mese_9", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Mese_condensazione_massima() As String
            Get
                Return ResourceManager.GetString("Mese_condensazione_massima", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property mese_del_giorno() As String
            Get
                Return ResourceManager.GetString("mese_del_giorno", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property mese0() As String
            Get
                Return ResourceManager.GetString("mese0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Mese2() As String
            Get
                Return ResourceManager.GetString("Mese2", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Mesi() As String
            Get
                Return ResourceManager.GetString("Mesi", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property migliora_struttura_tasto() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("migliora_struttura_tasto", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Miglioramento_energetico_di_un() As String
            Get
                Return ResourceManager.GetString("Miglioramento_energetico_di_un", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Millesimi() As String
            Get
                Return ResourceManager.GetString("Millesimi", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Millesimi_dell_appartamento() As String
            Get
                Return ResourceManager.GetString("Millesimi_dell_appartamento", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property MILLESIMI0() As String
            Get
                Return ResourceManager.GetString("MILLESIMI0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Misto_cemento_armato_e_muratura() As String
            Get
                Return ResourceManager.GetString("Misto_cemento_armato_e_muratura", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property misura_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("misura_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property mite_off_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("mite_off_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property mite_on_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("mite_on_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property MNO() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MNO", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Modello() As String
            Get
                Return ResourceManager.GetString("Modello", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Modifica() As String
            Get
                Return ResourceManager.GetString("Modifica", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property modifica_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("modifica_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property modifica_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("modifica_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Modifica_delle_prestazioni_energetiche() As String
            Get
                Return ResourceManager.GetString("Modifica_delle_prestazioni_energetiche", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property modifica_disegno_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("modifica_disegno_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Modifica_il_generatore_selezio() As String
            Get
                Return ResourceManager.GetString("Modifica_il_generatore_selezio", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Modifica_l_allegato_selezionat() As String
            Get
                Return ResourceManager.GetString("Modifica_l_allegato_selezionat", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Modifica_l_oggetto_selezionato() As String
            Get
                Return ResourceManager.GetString("Modifica_l_oggetto_selezionato", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Modifica_la_descrizione_di_un_() As String
            Get
                Return ResourceManager.GetString("Modifica_la_descrizione_di_un_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Modifica_non_permessa() As String
            Get
                Return ResourceManager.GetString("Modifica_non_permessa", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property modulo() As String
            Get
                Return ResourceManager.GetString("modulo", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property montacarichi_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("montacarichi_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property montacarichi_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("montacarichi_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Montanti_correnti_nell_interca() As String
            Get
                Return ResourceManager.GetString("Montanti_correnti_nell_interca", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Montanti_in_traccia_nei_parame() As String
            Get
                Return ResourceManager.GetString("Montanti_in_traccia_nei_parame", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Montanti_in_traccia_nei_parame0() As String
            Get
                Return ResourceManager.GetString("Montanti_in_traccia_nei_parame0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Montanti_non_isolati_correnti_() As String
            Get
                Return ResourceManager.GetString("Montanti_non_isolati_correnti_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Montanti_non_isolati_correnti_0() As String
            Get
                Return ResourceManager.GetString("Montanti_non_isolati_correnti_0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Montanti_non_isolati_correnti_1() As String
            Get
                Return ResourceManager.GetString("Montanti_non_isolati_correnti_1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property month_of_the_day() As String
            Get
                Return ResourceManager.GetString("month_of_the_day", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property mostra() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("mostra", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Mostra_nella_ricerca_anche_le_() As String
            Get
                Return ResourceManager.GetString("Mostra_nella_ricerca_anche_le_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property multi_raffrescamento_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("multi_raffrescamento_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property multi_riscaldamento_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("multi_riscaldamento_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property multi_stampa_esporta_comp_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("multi_stampa_esporta_comp_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Muratura_portante() As String
            Get
                Return ResourceManager.GetString("Muratura_portante", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property mytutor_pannel() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("mytutor_pannel", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property n_di_download() As String
            Get
                Return ResourceManager.GetString("n_di_download", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property N_elementi() As String
            Get
                Return ResourceManager.GetString("N_elementi", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property N_ELEMENTI0() As String
            Get
                Return ResourceManager.GetString("N_ELEMENTI0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property N_ora() As String
            Get
                Return ResourceManager.GetString("N_ora", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Nella_versione_dimostrativa_qu() As String
            Get
                Return ResourceManager.GetString("Nella_versione_dimostrativa_qu", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Nessun_contatto_è_stato_import() As String
            Get
                Return ResourceManager.GetString("Nessun_contatto_è_stato_import", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Nessun_controllo_automatico() As String
            Get
                Return ResourceManager.GetString("Nessun_controllo_automatico", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Nessun_elemento_trovato_in_arc() As String
            Get
                Return ResourceManager.GetString("Nessun_elemento_trovato_in_arc", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Nessun_indirizzo_Skype_da_chia() As String
            Get
                Return ResourceManager.GetString("Nessun_indirizzo_Skype_da_chia", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Nessun_messaggio_presente() As String
            Get
                Return ResourceManager.GetString("Nessun_messaggio_presente", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Nessuna_contabilizzazione() As String
            Get
                Return ResourceManager.GetString("Nessuna_contabilizzazione", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Nessuna_immagine_da_modificare() As String
            Get
                Return ResourceManager.GetString("Nessuna_immagine_da_modificare", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Nessuna_tubazione_presente() As String
            Get
                Return ResourceManager.GetString("Nessuna_tubazione_presente", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Nessuno() As String
            Get
                Return ResourceManager.GetString("Nessuno", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Nessuno_strato_di_materiale_pr() As String
            Get
                Return ResourceManager.GetString("Nessuno_strato_di_materiale_pr", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property new_file() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("new_file", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property news_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("news_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property nn_contab() As String
            Get
                Return ResourceManager.GetString("nn_contab", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property nn_diagnosi() As String
            Get
                Return ResourceManager.GetString("nn_diagnosi", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property nn_diagnosi_consip() As String
            Get
                Return ResourceManager.GetString("nn_diagnosi_consip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property nn_diagnosi_consip_2() As String
            Get
                Return ResourceManager.GetString("nn_diagnosi_consip_2", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property nn_diagnosi_consip_3() As String
            Get
                Return ResourceManager.GetString("nn_diagnosi_consip_3", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property nn_diagnosi_dinamic() As String
            Get
                Return ResourceManager.GetString("nn_diagnosi_dinamic", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property nn_superbonus() As String
            Get
                Return ResourceManager.GetString("nn_superbonus", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property No() As String
            Get
                Return ResourceManager.GetString("No", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property no_vent() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("no_vent", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property NOFavoriteStar_16x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("NOFavoriteStar_16x16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Nome() As String
            Get
                Return ResourceManager.GetString("Nome", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Nome_del_locale() As String
            Get
                Return ResourceManager.GetString("Nome_del_locale", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Nome_del_locale_ad_uso_comune() As String
            Get
                Return ResourceManager.GetString("Nome_del_locale_ad_uso_comune", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Nome_del_serramento() As String
            Get
                Return ResourceManager.GetString("Nome_del_serramento", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Nome_dell_appartamento() As String
            Get
                Return ResourceManager.GetString("Nome_dell_appartamento", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Nome_dell_edificio() As String
            Get
                Return ResourceManager.GetString("Nome_dell_edificio", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Nome_dell_inquilino() As String
            Get
                Return ResourceManager.GetString("Nome_dell_inquilino", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property NOME0() As String
            Get
                Return ResourceManager.GetString("NOME0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property non_appartiene_a_nessun_locale() As String
            Get
                Return ResourceManager.GetString("non_appartiene_a_nessun_locale", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property non_detrai_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("non_detrai_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Non_è_possibile_inserire_un_ma() As String
            Get
                Return ResourceManager.GetString("Non_è_possibile_inserire_un_ma", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Non_è_stata_selezionata_nessun() As String
            Get
                Return ResourceManager.GetString("Non_è_stata_selezionata_nessun", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Non_hai_modificato_nessun_grup() As String
            Get
                Return ResourceManager.GetString("Non_hai_modificato_nessun_grup", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Non_hai_selezionato_i_files_da() As String
            Get
                Return ResourceManager.GetString("Non_hai_selezionato_i_files_da", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property non_isolata() As String
            Get
                Return ResourceManager.GetString("non_isolata", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property non_isolata_serramento_a_filo_() As String
            Get
                Return ResourceManager.GetString("non_isolata_serramento_a_filo_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property non_isolata_serramento_a_filo_0() As String
            Get
                Return ResourceManager.GetString("non_isolata_serramento_a_filo_0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property non_isolata_serramento_in_mezz() As String
            Get
                Return ResourceManager.GetString("non_isolata_serramento_in_mezz", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Non_piace_a() As String
            Get
                Return ResourceManager.GetString("Non_piace_a", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Non_posso_aprire_una_copia() As String
            Get
                Return ResourceManager.GetString("Non_posso_aprire_una_copia", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Non_posso_eliminare_l_unica_te() As String
            Get
                Return ResourceManager.GetString("Non_posso_eliminare_l_unica_te", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Non_posso_eliminare_l_unica_te0() As String
            Get
                Return ResourceManager.GetString("Non_posso_eliminare_l_unica_te0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Non_posso_eliminare_un_materia() As String
            Get
                Return ResourceManager.GetString("Non_posso_eliminare_un_materia", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property non_presente() As String
            Get
                Return ResourceManager.GetString("non_presente", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Non_puoi_eliminare_un_gruppo_d() As String
            Get
                Return ResourceManager.GetString("Non_puoi_eliminare_un_gruppo_d", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Non_puoi_modificare_un_gruppo_() As String
            Get
                Return ResourceManager.GetString("Non_puoi_modificare_un_gruppo_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Non_puoi_ricondividere_un_elem() As String
            Get
                Return ResourceManager.GetString("Non_puoi_ricondividere_un_elem", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Non_riesco_a_connettermi_al_se() As String
            Get
                Return ResourceManager.GetString("Non_riesco_a_connettermi_al_se", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Non_riesco_a_creare_una_copia_() As String
            Get
                Return ResourceManager.GetString("Non_riesco_a_creare_una_copia_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Non_riesco_a_raggiungere_la_po() As String
            Get
                Return ResourceManager.GetString("Non_riesco_a_raggiungere_la_po", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Non_riesco_a_raggiungere_la_po0() As String
            Get
                Return ResourceManager.GetString("Non_riesco_a_raggiungere_la_po0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Non_riesco_a_raggiungere_la_po1() As String
            Get
                Return ResourceManager.GetString("Non_riesco_a_raggiungere_la_po1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property non_sono_disponibili_dati_per_() As String
            Get
                Return ResourceManager.GetString("non_sono_disponibili_dati_per_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Non_sono_riuscito_a_stampare_l() As String
            Get
                Return ResourceManager.GetString("Non_sono_riuscito_a_stampare_l", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Non_sono_riuscito_ad_aggiunger() As String
            Get
                Return ResourceManager.GetString("Non_sono_riuscito_ad_aggiunger", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Non_sono_riuscito_ad_sovrascri() As String
            Get
                Return ResourceManager.GetString("Non_sono_riuscito_ad_sovrascri", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Non_trovo_l_archivio_di_TERMOL() As String
            Get
                Return ResourceManager.GetString("Non_trovo_l_archivio_di_TERMOL", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property non_usato() As String
            Get
                Return ResourceManager.GetString("non_usato", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Non_verificato() As String
            Get
                Return ResourceManager.GetString("Non_verificato", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property notifica_bianco() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("notifica_bianco", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Novembre() As String
            Get
                Return ResourceManager.GetString("Novembre", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property novita() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("novita", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Numero_del_piano() As String
            Get
                Return ResourceManager.GetString("Numero_del_piano", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Numero_dell_interno() As String
            Get
                Return ResourceManager.GetString("Numero_dell_interno", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Numero_della_scala() As String
            Get
                Return ResourceManager.GetString("Numero_della_scala", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Numero_della_settimana() As String
            Get
                Return ResourceManager.GetString("Numero_della_settimana", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Numero_di_elementi_del_radiato() As String
            Get
                Return ResourceManager.GetString("Numero_di_elementi_del_radiato", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Numero_di_piani_dell_edificio() As String
            Get
                Return ResourceManager.GetString("Numero_di_piani_dell_edificio", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property NUOVA() As String
            Get
                Return ResourceManager.GetString("NUOVA", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property nuova_centrale_termica_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nuova_centrale_termica_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property Nuova_costruzione() As String
            Get
                Return ResourceManager.GetString("Nuova_costruzione", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property nuova_costruzione_o_demolizione() As String
            Get
                Return ResourceManager.GetString("nuova_costruzione_o_demolizione", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property nuova_costruzione1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nuova_costruzione1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property nuova_pre() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nuova_pre", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property nuova_pre_dis() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nuova_pre_dis", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property nuova_pre_over() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nuova_pre_over", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property nuova_sistema_impiantistico_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nuova_sistema_impiantistico_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property nuova_strat() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nuova_strat", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property nuova_strat_dis() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nuova_strat_dis", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property nuova_strat_over() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nuova_strat_over", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property nuova_unita_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nuova_unita_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property nuova_zona_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nuova_zona_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property nuova_zona_non_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nuova_zona_non_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una stringa localizzata.
        '''</summary>
        Public ReadOnly Property NUOVO() As String
            Get
                Return ResourceManager.GetString("NUOVO", resourceCulture)
            End Get
        End Property
    End Module
End Namespace

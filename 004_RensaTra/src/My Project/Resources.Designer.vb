Option Strict On
Option Explicit On

Namespace My.Resources

    'Classe di risorse fortemente tipizzata per le stringhe e le immagini di My Project\Resources.resx.
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("RensaTra.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo

        Private Function Immagine(name As String) As Global.System.Drawing.Bitmap
            Return CType(ResourceManager.GetObject(name, Culture), Global.System.Drawing.Bitmap)
        End Function
        Friend ReadOnly Property Aggiorna_le_anteprime_delle_im0 As String
            Get
                Return ResourceManager.GetString("Aggiorna_le_anteprime_delle_im0", Culture)
            End Get
        End Property
        Friend ReadOnly Property Aggiunge_un_nuovo_paragrafo_al0 As String
            Get
                Return ResourceManager.GetString("Aggiunge_un_nuovo_paragrafo_al0", Culture)
            End Get
        End Property
        Friend ReadOnly Property Alterna_la_visualizzazione_gra0 As String
            Get
                Return ResourceManager.GetString("Alterna_la_visualizzazione_gra0", Culture)
            End Get
        End Property
        Friend ReadOnly Property Annulla As String
            Get
                Return ResourceManager.GetString("Annulla", Culture)
            End Get
        End Property
        Friend ReadOnly Property Annullo_l_operazione0 As String
            Get
                Return ResourceManager.GetString("Annullo_l_operazione0", Culture)
            End Get
        End Property
        Friend ReadOnly Property Attenzione0 As String
            Get
                Return ResourceManager.GetString("Attenzione0", Culture)
            End Get
        End Property
        Friend ReadOnly Property Condividi_l_elemento_seleziona0 As String
            Get
                Return ResourceManager.GetString("Condividi_l_elemento_seleziona0", Culture)
            End Get
        End Property
        Friend ReadOnly Property Crea_un_nuovo_elemento_tasto_I0 As String
            Get
                Return ResourceManager.GetString("Crea_un_nuovo_elemento_tasto_I0", Culture)
            End Get
        End Property
        Friend ReadOnly Property Duplica_l_elemento_selezionato0 As String
            Get
                Return ResourceManager.GetString("Duplica_l_elemento_selezionato0", Culture)
            End Get
        End Property
        Friend ReadOnly Property Effettua_una_chiamata_al_conta0 As String
            Get
                Return ResourceManager.GetString("Effettua_una_chiamata_al_conta0", Culture)
            End Get
        End Property
        Friend ReadOnly Property Elimina_il_paragrafo_seleziona0 As String
            Get
                Return ResourceManager.GetString("Elimina_il_paragrafo_seleziona0", Culture)
            End Get
        End Property
        Friend ReadOnly Property Elimina_l_elemento_selezionato0 As String
            Get
                Return ResourceManager.GetString("Elimina_l_elemento_selezionato0", Culture)
            End Get
        End Property
        Friend ReadOnly Property Eliminare_l_elemento_seleziona0 As String
            Get
                Return ResourceManager.GetString("Eliminare_l_elemento_seleziona0", Culture)
            End Get
        End Property
        Friend ReadOnly Property Esporta_l_archivio_per_REVIT_A0 As String
            Get
                Return ResourceManager.GetString("Esporta_l_archivio_per_REVIT_A0", Culture)
            End Get
        End Property
        Friend ReadOnly Property Importa_una_o_più_elementi_dal0 As String
            Get
                Return ResourceManager.GetString("Importa_una_o_più_elementi_dal0", Culture)
            End Get
        End Property
        Friend ReadOnly Property Modifica_i_dati_anagrafici_del0 As String
            Get
                Return ResourceManager.GetString("Modifica_i_dati_anagrafici_del0", Culture)
            End Get
        End Property
        Friend ReadOnly Property Modifica_il_paragrafo_selezion0 As String
            Get
                Return ResourceManager.GetString("Modifica_il_paragrafo_selezion0", Culture)
            End Get
        End Property
        Friend ReadOnly Property Modifica_l_elemento_selezionat0 As String
            Get
                Return ResourceManager.GetString("Modifica_l_elemento_selezionat0", Culture)
            End Get
        End Property
        Friend ReadOnly Property Nessun_elemento_valido_selezio1 As String
            Get
                Return ResourceManager.GetString("Nessun_elemento_valido_selezio1", Culture)
            End Get
        End Property
        Friend ReadOnly Property Nessun_elemento_valido_selezio2 As String
            Get
                Return ResourceManager.GetString("Nessun_elemento_valido_selezio2", Culture)
            End Get
        End Property
        Friend ReadOnly Property Nessun_suggerimento_disponibil0 As String
            Get
                Return ResourceManager.GetString("Nessun_suggerimento_disponibil0", Culture)
            End Get
        End Property
        Friend ReadOnly Property Nessuna_immagine_da_modificare0 As String
            Get
                Return ResourceManager.GetString("Nessuna_immagine_da_modificare0", Culture)
            End Get
        End Property
        Friend ReadOnly Property Salva_l_elemento_corrente_Ctrl0 As String
            Get
                Return ResourceManager.GetString("Salva_l_elemento_corrente_Ctrl0", Culture)
            End Get
        End Property
        Friend ReadOnly Property Scrivi_una_email_al_contatto_s0 As String
            Get
                Return ResourceManager.GetString("Scrivi_una_email_al_contatto_s0", Culture)
            End Get
        End Property
        Friend ReadOnly Property Sono_presenti_modifiche_non_sa0 As String
            Get
                Return ResourceManager.GetString("Sono_presenti_modifiche_non_sa0", Culture)
            End Get
        End Property
        Friend ReadOnly Property Stampa_l_elemento_selezionato0 As String
            Get
                Return ResourceManager.GetString("Stampa_l_elemento_selezionato0", Culture)
            End Get
        End Property
        Friend ReadOnly Property Torna_al_pannello_di_ricerca_t0 As String
            Get
                Return ResourceManager.GetString("Torna_al_pannello_di_ricerca_t0", Culture)
            End Get
        End Property
        Friend ReadOnly Property Uno_o_più_campi_obbligatori_no0 As String
            Get
                Return ResourceManager.GetString("Uno_o_più_campi_obbligatori_no0", Culture)
            End Get
        End Property
        Friend ReadOnly Property Valore_minimo_40 As String
            Get
                Return ResourceManager.GetString("Valore_minimo_40", Culture)
            End Get
        End Property
        Friend ReadOnly Property Visualizza_le_strutture_prefer0 As String
            Get
                Return ResourceManager.GetString("Visualizza_le_strutture_prefer0", Culture)
            End Get
        End Property
        Friend ReadOnly Property aggiorna_24 As Global.System.Drawing.Bitmap
            Get
                Return Immagine("aggiorna_24")
            End Get
        End Property
        Friend ReadOnly Property aggiungi_24 As Global.System.Drawing.Bitmap
            Get
                Return Immagine("aggiungi_24")
            End Get
        End Property
        Friend ReadOnly Property aggiungiConTesto As Global.System.Drawing.Bitmap
            Get
                Return Immagine("aggiungiConTesto")
            End Get
        End Property
        Friend ReadOnly Property aggiungiConTesto_hover As Global.System.Drawing.Bitmap
            Get
                Return Immagine("aggiungiConTesto_hover")
            End Get
        End Property
        Friend ReadOnly Property aiuto_ico_52 As Global.System.Drawing.Bitmap
            Get
                Return Immagine("aiuto_ico_52")
            End Get
        End Property
        Friend ReadOnly Property aperto_16 As Global.System.Drawing.Bitmap
            Get
                Return Immagine("aperto_16")
            End Get
        End Property
        Friend ReadOnly Property calcola_no_16 As Global.System.Drawing.Bitmap
            Get
                Return Immagine("calcola_no_16")
            End Get
        End Property
        Friend ReadOnly Property calcola_si_16 As Global.System.Drawing.Bitmap
            Get
                Return Immagine("calcola_si_16")
            End Get
        End Property
        Friend ReadOnly Property cerca_16 As Global.System.Drawing.Bitmap
            Get
                Return Immagine("cerca_16")
            End Get
        End Property
        Friend ReadOnly Property chiuso_16 As Global.System.Drawing.Bitmap
            Get
                Return Immagine("chiuso_16")
            End Get
        End Property
        Friend ReadOnly Property cloud_16 As Global.System.Drawing.Bitmap
            Get
                Return Immagine("cloud_16")
            End Get
        End Property
        Friend ReadOnly Property cloud_indietro As Global.System.Drawing.Bitmap
            Get
                Return Immagine("cloud_indietro")
            End Get
        End Property
        Friend ReadOnly Property condividi24 As Global.System.Drawing.Bitmap
            Get
                Return Immagine("condividi24")
            End Get
        End Property
        Friend ReadOnly Property dati_generali_24 As Global.System.Drawing.Bitmap
            Get
                Return Immagine("dati_generali_24")
            End Get
        End Property
        Friend ReadOnly Property DialHS As Global.System.Drawing.Bitmap
            Get
                Return Immagine("DialHS")
            End Get
        End Property
        Friend ReadOnly Property duplica_16 As Global.System.Drawing.Bitmap
            Get
                Return Immagine("duplica_16")
            End Get
        End Property
        Friend ReadOnly Property duplica_24 As Global.System.Drawing.Bitmap
            Get
                Return Immagine("duplica_24")
            End Get
        End Property
        Friend ReadOnly Property elimina_16 As Global.System.Drawing.Bitmap
            Get
                Return Immagine("elimina_16")
            End Get
        End Property
        Friend ReadOnly Property elimina_24 As Global.System.Drawing.Bitmap
            Get
                Return Immagine("elimina_24")
            End Get
        End Property
        Friend ReadOnly Property EnvelopeHS As Global.System.Drawing.Bitmap
            Get
                Return Immagine("EnvelopeHS")
            End Get
        End Property
        Friend ReadOnly Property freccettina As Global.System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("freccettina", Culture), Global.System.Drawing.Icon)
            End Get
        End Property
        Friend ReadOnly Property help_16 As Global.System.Drawing.Bitmap
            Get
                Return Immagine("help_16")
            End Get
        End Property
        Friend ReadOnly Property importa_24 As Global.System.Drawing.Bitmap
            Get
                Return Immagine("importa_24")
            End Get
        End Property
        Friend ReadOnly Property L_bianca As Global.System.Drawing.Bitmap
            Get
                Return Immagine("L_bianca")
            End Get
        End Property
        Friend ReadOnly Property lock_16 As Global.System.Drawing.Bitmap
            Get
                Return Immagine("lock_16")
            End Get
        End Property
        Friend ReadOnly Property modifica_16 As Global.System.Drawing.Bitmap
            Get
                Return Immagine("modifica_16")
            End Get
        End Property
        Friend ReadOnly Property modifica_24 As Global.System.Drawing.Bitmap
            Get
                Return Immagine("modifica_24")
            End Get
        End Property
        Friend ReadOnly Property pointer_arancione As Global.System.Drawing.Bitmap
            Get
                Return Immagine("pointer_arancione")
            End Get
        End Property
        Friend ReadOnly Property pointer_grigio As Global.System.Drawing.Bitmap
            Get
                Return Immagine("pointer_grigio")
            End Get
        End Property
        Friend ReadOnly Property pointer_verde As Global.System.Drawing.Bitmap
            Get
                Return Immagine("pointer_verde")
            End Get
        End Property
        Friend ReadOnly Property PrintHS As Global.System.Drawing.Bitmap
            Get
                Return Immagine("PrintHS")
            End Get
        End Property
        Friend ReadOnly Property punti As Global.System.Drawing.Bitmap
            Get
                Return Immagine("punti")
            End Get
        End Property
        Friend ReadOnly Property salva As Global.System.Drawing.Bitmap
            Get
                Return Immagine("salva")
            End Get
        End Property
        Friend ReadOnly Property Stampa As Global.System.Drawing.Bitmap
            Get
                Return Immagine("Stampa")
            End Get
        End Property
        Friend ReadOnly Property unlock_16 As Global.System.Drawing.Bitmap
            Get
                Return Immagine("unlock_16")
            End Get
        End Property
        Friend ReadOnly Property verifica_24 As Global.System.Drawing.Bitmap
            Get
                Return Immagine("verifica_24")
            End Get
        End Property
        Friend ReadOnly Property warning_16 As Global.System.Drawing.Bitmap
            Get
                Return Immagine("warning_16")
            End Get
        End Property
        Friend ReadOnly Property warning_24new As Global.System.Drawing.Bitmap
            Get
                Return Immagine("warning_24new")
            End Get
        End Property
        Friend ReadOnly Property xml_24 As Global.System.Drawing.Bitmap
            Get
                Return Immagine("xml_24")
            End Get
        End Property

    End Module
End Namespace

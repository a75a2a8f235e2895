Namespace Edificio

    ''' <summary>
    ''' Written from the callers (021's ctrLOCALE_CARICOINVERNALE): the choices of the zone's winter-design
    ''' combos the room's air-change values are proposed from, numbered as the combos list them (ctrZONA_2013,
    ''' ctrLOCALE_CARICOINVERNALE).
    ''' </summary>
    Partial Public Class clZonaRiscaldata_11300

        ''' <summary>cmbTipoCostruzione: single-family dwellings, then other buildings.</summary>
        Public Enum enumTIPOEDIFICIO
            Timp_Leggera_funzionamento_discontinuo = 0
            Altra_tipologia = 1
        End Enum

        ''' <summary>cmbClasseSchermatura: none (windy or open country), moderate, heavy.</summary>
        Public Enum enumClasseSchermatura
            Poco_o_Non_Schermato = 0
            schermato = 1
            molto_schermato = 2
        End Enum

        ''' <summary>The room's air tightness: high, medium (double glazing), low (single glazing).</summary>
        Public Enum enumGradiTenutaAria
            Alta = 0
            Media_Vetri_doppi = 1
            Bassa_Vetri_Singoli = 2
        End Enum

        ''' <summary>The room's exposed openings: none, on one side, on more than one side.</summary>
        Public Enum enumApertureEsposte
            Non_presenti = 0
            Singola_superficie_finestrata = 1
            Doppia_superficie_finestrata = 2
        End Enum

    End Class

    ''' <summary>
    ''' Written from the caller (021's ctrLOCALE_CARICOINVERNALE): the room's use (clLocale_11300.cmbTipologia),
    ''' numbered as the room panel's combo lists them.
    ''' </summary>
    Public Enum enumTipologiaLocale
        Locali_di_abitazione = 0
        Bagni = 1
        Cucine = 2
        Ufficio_singolo = 3
        Uffici_a_spazio_aperto = 4
        Sala_conferenze = 5
        Auditorium = 6
        Bar_ristorante = 7
        Aule_scolastiche = 8
        Scuola_materna = 9
        Asilo_nido = 10
        Supermercato = 11
        Chiese = 12
        Musei_gallerie = 13
    End Enum

End Namespace

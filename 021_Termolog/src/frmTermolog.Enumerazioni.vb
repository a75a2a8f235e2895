''' <summary>
''' The enumerations of the main window that its pieces and the other forms name as frmTermolog.X,
''' with the members they use.
''' </summary>
Partial Public Class frmTermolog

    ''' <summary>Which kind of structure an archive form or the structure selection works on.</summary>
    Public Enum E_QUALE_STRUTTURA
        E_PARETE
        E_PAVIMENTO
        E_SOFFITTO
        E_COPERTURA
        E_STRU_VS_TERRENO
        E_PORTA
        E_FINESTRA
        E_CASSONETTO
        E_ELEMENTO_TRASPARENTE
        E_PONTE
        E_PRECALCOLATA
        E_MATERIALE
        E_GENERICA
    End Enum

    ''' <summary>What the window is printing.</summary>
    Public Enum E_COSA_STAMPO
        CERTIFICAZIONE
        UI_Con_H_Centralizzato
    End Enum

    ''' <summary>Which document a print with fields produces.</summary>
    Public Enum E_QUALE_STAMPA
        ACE_APE_AQE
        Legge10
        Relazione_CarichiEstivi
        Annuncio_Immobiliare
        SINTESI
    End Enum

    ''' <summary>The state of the window.</summary>
    Public Enum E_STATO
        E_LEGGE10
    End Enum

    ''' <summary>What is selected in the zone tree: the buttons to modify, duplicate and delete follow it.</summary>
    Public Enum E_SOGGETTO_ZONE
        NIENTE
        EDIFICIO
        UI
        ZR
        LOCALI
        ZNR
    End Enum

    ''' <summary>
    ''' A file named on the command line that is imported once the window is shown. Numbered from 1,
    ''' so an unset field (0) asks for no import.
    ''' </summary>
    Public Enum e_azione_differita
        XMLv5 = 1
        GBXML = 2
        IFC = 3
    End Enum

    ''' <summary>
    ''' What is still missing of a changed Superbonus project before it is saved: the messages test
    ''' the order (up to Calcolo the calculation, up to Verifiche the law checks).
    ''' </summary>
    Public Enum DATI_MANCANTI_RELX_SUPERBONUS
        Calcolo
        Verifiche
        ApePost
        L10
        ApePostL10
    End Enum

End Class

Namespace ProgettoSostenibilita

    Partial Public Class clSostenibilita
        ''' <summary>
        ''' Sostenibilita_TipoIntervento: 0 nuova costruzione, 1 riqualificazione dell'esistente.
        ''' </summary>
        Public Enum TIPO_INTERVENTI_SOSTENIBILITA
            NUOVO_EDIFICIO = 0
            INTERVENTO_EDIFICIO = 1
        End Enum
    End Class

    Partial Public Class clSostenibilita_Generatore
        ''' <summary>
        ''' Tipo: l'ordine della lista "Tipo di generatore" del pannello del generatore.
        ''' </summary>
        Public Enum E_TIPO_GENERATORE
            CaldaiaStandard = 0
            CaldaiaCondensazione = 1
            Biomassa = 2
            PompaCaloreSplit = 3
            PompaCaloreAriaAcqua = 4
            PompaGeotermica = 5
            ScaldaacquaPompaCalore = 6
            BoilerElettrico = 7
        End Enum

        ''' <summary>
        ''' Le voci di costo dei generatori, sui tipi (Tipo) della lista del pannello del generatore.
        ''' </summary>
        Public Enum IMPIANTI
            CALDAIA = 0
            GENERATORE_CALORE_CONDENSAZIONE = 1
            GENERATORE_BIOMASSA_LEGNO = 2
            CHILLER = 3
            POMPA_CALORE = 4
            UNITA_TERMINALE_EMISSIONE_RISCALDMENTO_IN_AMBIENTE = 6
            UNITA_TERMINALE_EMISSIONE_RAFFRESCAMENTO_IN_AMBIENTE = 7
        End Enum
    End Class

End Namespace

''' <summary>
''' Sostenibilita_TipoIntervento letto dai pannelli: 0 nuova costruzione (tutto è nuovo).
''' </summary>
Public Enum eTipoIntervento
    Rinnovamento = 0
End Enum

''' <summary>
''' Sostenibilita_TipoIntervento letto dal pannello dell'illuminazione: 0 nuova costruzione (nessuno stato originario).
''' </summary>
Public Enum eDMM_TipoLista
    Stato_Originario = 0
End Enum

''' <summary>
''' Sostenibilita_TipoIntervento letto dal tetto verde: nessun tipo di intervento del progetto (0-2) è urbanistico.
''' </summary>
Public Enum enuSostenibilita_TipoIntervento
    InterventoUrbanistico = 3
End Enum

''' <summary>
''' Le fasi del modello: con Sostenibilita_TipoIntervento 0 (nuova costruzione) c'è un solo modello 3D.
''' </summary>
Public Class FasiVBA
    Public Enum E_FasiVBA
        FaseAnte = 0
    End Enum
End Class

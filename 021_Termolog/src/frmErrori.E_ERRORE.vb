''' <summary>
''' The part of the project that an error found by the checks belongs to: the window goes to that tab.
''' </summary>
Partial Public Class frmErrori

    Public Enum E_ERRORE
        DATI_GENERALI
        ZONE
        STRUTTURE
        INVOLUCRO
        GENERATORI
        SERVIZIO_H
        SERVIZIO_W
        SERVIZIO_C
        CALCOLO
        VERIFICHE
        CONFRONTA
    End Enum

End Class

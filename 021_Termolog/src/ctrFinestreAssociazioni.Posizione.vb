' The positions of a window's association (E_ASSOCIAZIONE.Posizione) by name: numbered as this panel's own
' length rule numbers them (0 sill, 1 other, 2 jambs, 3 whole perimeter, 4 lintel); the association keeps only the number.
Partial Public Class ctrFinestreAssociazioni

    Private Enum E_POSIZIONE
        E_DAVANZALE = 0
        ALTRO = 1
        E_MAZZETTE = 2
        E_FINESTRA = 3
        E_ARCHITRAVE = 4
    End Enum

End Class

Partial Public Class ctrDispersioniGriglia
    ''' <summary>
    ''' The grid's columns, numbered in the order initGridDispersioni adds them (column 0 is the row header); UM is the one
    ''' column the code names that it does not add.
    ''' </summary>
    Friend Enum Colonnas
        BLOCCATO = 1
        CODICE
        ELEMENTO
        TIPO
        DISPERDE
        VERSO
        COLORE
        ORIENTAMENTO
        ANGOLO
        AREA
        LUNGHEZZA_H1
        ALTEZZA_H1
        ALTEZZA_H2
        U
        COMPOSIZIONE_COLORE
        BLOCCATO_SCENARIO
        HO
        [DO]
        FO
        BO
        HR
        AGGETTO_VERTICALE_L_SX
        AGGETTO_ORIZZONTALE_D_SX
        AGGETTO_VERTICALE_B_SX
        AGGETTO_VERTICALE_L_DX
        AGGETTO_ORIZZONTALE_D_DX
        AGGETTO_VERTICALE_B_DX
        GRUPPO
        GUID
        ID
        PRECALCOLATA
        UM
    End Enum
End Class

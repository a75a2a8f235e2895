''' <summary>
''' Serves only as a container for the nested enumeration E_TIPO. Its members up to AGGETTOI take
''' the implicit values 0 to 23, and the explicitly numbered members carry on from 24 to 33, so
''' every value is distinct and the sequence has no gaps.
''' </summary>
Public Class SingoloElementoImpianto

    Enum E_TIPO
        GENERATORE
        T
        CURVA
        RUBINETTO
        VALVOLA
        RADIATORE
        TUBO
        PANNELLO
        COLLETTORE
        OPACA
        FINESTRA
        PONTE
        PRECALCOLATA
        PAVIMENTO
        OPACA_PORTA
        SOFFITTO
        COPERTURA
        OPACA_PARETE
        OSTACOLO
        AGGETTOH
        AGGETTOV
        VENTILCONVETTORE 'T.V.b.4.5.0
        OPACA_CASSONETTO
        AGGETTOI
        ' named by part 016 (IG)
        AGGETTOINCLINATO = 24
        ALTROELEMENTO = 25
        MURO = 26
        MV = 27
        P = 28
        PAVIMENTIO = 29
        PO = 30
        PORTA = 31
        SO = 32
        VETRATA = 33
    End Enum
End Class

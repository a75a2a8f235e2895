Partial Public Class frmMAIN
    ''' <summary>
    ''' The input panels in the order the Next button walks them (pLastPannello; 0 is the general data, and the stepper
    ''' shows pLastPannello + 1).
    ''' </summary>
    Enum EN_PANNELLI
        daticomuni = 0
        pareti = 1
        dispersioni = 2
        Impianti = 3
        Profili = 4
        Terminali = 5
        Calcolo = 6
    End Enum
End Class

Namespace TERMOLOG.Computi
Partial Public Class ctrCompilaComputo

    ''' <summary>
    ''' The columns of grigliaComputi (as initGrigliaComputi heads them and aggiungiRigaComputo fills them): column 1
    ''' holds the protected flag (Tag) or a hosted control, 2 the price list, 3 the item code, 5 the MiTE flag (Tag),
    ''' 6 the quantity breakdown (Tag), 8 the VAT and the MiTE data (Tag), 9 to 11 the grouping items.
    ''' </summary>
    Private Enum Colonne
        Radio = 1
        Catalogo = 2
        CodiceTKC = 3
        ID = 3
        Lavoro = 5
        ScomposizioneQtà = 6
        Quantita = 7
        IvaPerc = 8
        MITE = 8
        Lotto = 9
        Opera = 10
        Mappale = 11
    End Enum

End Class
End Namespace

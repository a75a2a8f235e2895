Partial Public Class ClGlobal

    ''' <summary>Months as indices of the monthly arrays (Umensile, MeseRiscaldato): January is 0.</summary>
    Public Enum E_MESI
        GENNAIO = 0
        FEBBRAIO
        MARZO
        APRILE
        MAGGIO
        GIUGNO
        LUGLIO
        AGOSTO
        SETTEMBRE
        OTTOBRE
        NOVEMBRE
        DICEMBRE
    End Enum

End Class

' Holds three day counts for one month, labelled with the month's abbreviated name; the
' parameterised constructor starts all three at the same value.
Namespace ProgettoSostenibilita
    Public Class clSostenibilita_Giorni
        Public Property Mese As String
        Public Property GiorniH As Single
        Public Property GiorniW As Single
        Public Property GiorniC As Single

        Public Sub New()

        End Sub

        Public Sub New(ByVal gg As Single, ByVal _mese As Integer)
            GiorniH = gg
            GiorniW = gg
            GiorniC = gg
            ' MonthName uses the current culture, so the stored label depends on the locale.
            Mese = MonthName(_mese, True)
        End Sub
    End Class

End Namespace

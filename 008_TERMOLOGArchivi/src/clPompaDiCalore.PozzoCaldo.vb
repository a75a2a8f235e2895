' Written from the callers (021's ctrGEN_PompaCalore_ImpiantoCorrente): the hot-sink choice of a water
' heat pump as ctrPompaDiCalore.TipoPozzoCaldo gives it (the combo's index; 0 is "Con accumulo").
Partial Public Class clPompaDiCalore
    Public Enum ETipoPozzoCaldo
        AccumuloNecessario = 0
    End Enum
End Class

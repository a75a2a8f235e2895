' The scenario's survey of the works before intervention, which Scenario.vb (out of the compile) held and Scenario.ValutazioniDaAnteOperam.vb fills.
Namespace Certificazione
    Partial Public Class Scenario
        Dim InfoInterventiAnteOperam As clInterventiAnteOperam
    End Class
End Namespace

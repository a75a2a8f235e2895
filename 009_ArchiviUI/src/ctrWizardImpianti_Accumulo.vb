''' <summary>
''' On load, the bollitori lookup is given the fixed search text "(Valore utente)".
''' </summary>
Public Class ctrWizardImpianti_Accumulo

    Public Sub new_load()
        LookupBollitori1.SetRicerca("(Valore utente)")
    End Sub


End Class

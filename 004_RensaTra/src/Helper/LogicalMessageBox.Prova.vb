Namespace Helper.LogicalMessageBox
    Partial Public Class LogicalMessageBox
        ''' <summary>
        ''' Told in the trial: the function needs the program activated.
        ''' </summary>
        Public Shared Sub Show_Info_AttivaProva()
            Show_Info("Questa funzione non è disponibile nella versione di prova. Attiva il programma per usarla.")
        End Sub
    End Class
End Namespace

Namespace Helper.LogicalMessageBox
    Partial Public Class LogicalMessageBox
        ''' <summary>
        ''' Told in the trial: the function needs the program activated.
        ''' </summary>
        Public Shared Sub Show_Info_AttivaProva()
            Show_Info("Questa funzione non è disponibile nella versione di prova. Attiva il programma per usarla.")
        End Sub

        Public Shared Sub Show_Warning(ByVal messaggio As String)
            MessageBox.Show(messaggio, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Sub

        Public Shared Function Show_Domanda(ByVal messaggio As String) As DialogResult
            Return MessageBox.Show(messaggio, "Domanda", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        End Function

        ''' <summary>
        ''' Asks before deleting the selected item; True when the user answers yes.
        ''' </summary>
        Public Shared Function Show_Domanda_EliminaSelezionato() As Boolean
            Return Show_Domanda("Vuoi eliminare l'elemento selezionato?") = DialogResult.Yes
        End Function
    End Class
End Namespace

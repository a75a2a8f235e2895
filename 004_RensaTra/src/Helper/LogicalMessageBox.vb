Namespace Helper.LogicalMessageBox
    ''' <summary>
    ''' The program's standard messages.
    ''' </summary>
    Partial Public Class LogicalMessageBox
        Public Shared Sub Show_Info(ByVal messaggio As String)
            MessageBox.Show(messaggio, "Informazione", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Sub

        Public Shared Sub Show_Errore(ByVal messaggio As String)
            MessageBox.Show(messaggio, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Sub

        Public Shared Sub Show_Warning_ElementoDuplicato(ByVal nome As String)
            MessageBox.Show(String.Format("Esiste già un elemento con il nome ""{0}"".", nome), "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Sub

        Public Shared Sub Show_Warning_SelezionaElemento()
            MessageBox.Show("Seleziona un elemento.", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Sub

        Public Shared Function Show(ByVal messaggio As String, ByVal titolo As String, ByVal pulsanti As MessageBoxButtons, ByVal icona As MessageBoxIcon) As DialogResult
            Return MessageBox.Show(messaggio, titolo, pulsanti, icona)
        End Function
    End Class
End Namespace

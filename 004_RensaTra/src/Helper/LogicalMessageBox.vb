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

        ''' <summary>An archive already has an element of this name.</summary>
        Public Shared Sub Show_Warning_ElementoDuplicato(ByVal nome As String)
            MessageBox.Show("Esiste già un elemento con il nome "" & nome & "".", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Sub
    End Class
End Namespace

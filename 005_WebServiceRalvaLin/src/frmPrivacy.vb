''' <summary>L'informativa sulla privacy della registrazione.</summary>
Public Class frmPrivacy
    Inherits Form

    Public Sub New()
        Text = "Informativa sulla privacy"
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(480, 260)
        Controls.Add(New TextBox With {.Dock = DockStyle.Fill, .Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Vertical,
            .Text = "I dati inseriti nella registrazione (nome, indirizzo, e-mail, telefono, professione) sono trattati da RalvaLin " &
                    "per gestire l'account, la prova gratuita dei programmi e le richieste di assistenza." & vbCrLf & vbCrLf &
                    "Le newsletter sono inviate solo con il tuo consenso. Puoi chiedere in ogni momento di vedere, correggere " &
                    "o cancellare i tuoi dati scrivendo all'assistenza."})
    End Sub
End Class

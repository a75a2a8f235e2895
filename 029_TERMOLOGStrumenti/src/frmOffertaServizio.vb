Imports TERMOLOG.Strumenti.it.logical.www

''' <summary>
''' An offer of a service (affiancamento, CFP courses, subscription): a text and a button that asks the maker's server
''' (ServiceAU.CreaProtocollo) for the offer page and shows it. Without a connection or a customer code nothing is asked.
''' </summary>
Public Class frmOffertaServizio
    Inherits Form

    Private ReadOnly tipo As String
    Private ReadOnly chiamante As String

    Public Sub New(ByVal titolo As String, ByVal testo As String, ByVal tipo As String, ByVal chiamante As String)
        Me.tipo = tipo
        Me.chiamante = chiamante
        Text = titolo
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(440, 150)
        Dim richiedi As New Button With {.Text = "Richiedi l'offerta", .Location = New Point(200, 110), .Size = New Size(130, 28)}
        Dim chiudi As New Button With {.Text = "Chiudi", .DialogResult = DialogResult.Cancel, .Location = New Point(340, 110), .Size = New Size(88, 28)}
        AddHandler richiedi.Click, Sub() RichiediOfferta()
        Controls.Add(New Label With {.Text = testo, .Location = New Point(12, 12), .Size = New Size(416, 90)})
        Controls.Add(richiedi)
        Controls.Add(chiudi)
        CancelButton = chiudi
    End Sub

    Private Sub RichiediOfferta()
        On Error Resume Next
        Dim online As Boolean = True
        Dim errore As String = ""
        If Not Programma.ConnessoInternet(online, errore) Then Exit Sub
        Dim srv As New ServiceAU
        Dim codcliente As Integer = Abilitazione.CodiceClienteStrongAncheInTrial()
        If codcliente = 0 Then
            MsgBox("Mi dispiace, ma non posso generare un'offerta in questo momento", MsgBoxStyle.Information, "Attenzione")
            Exit Sub
        End If
        Dim ff As New frmYouTube()
        ff.url = srv.CreaProtocollo(codcliente, "TERMOLOG", tipo, 0, Abilitazione.NUmeroSerieChiave, chiamante)
        ff.ShowDialog(Me)
        Close()
    End Sub

End Class

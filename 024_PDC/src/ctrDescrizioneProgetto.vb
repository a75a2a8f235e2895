''' <summary>
''' Shows the project description from frmMAIN.ilProgetto in a text box as one step of a
''' back/forward sequence. New_Load copies it in, typing sets Modificato, and Registra writes it
''' back; both clear the flag. Each button, including via GoBack/GoForward, saves before raising
''' Avanti or Indietro.
''' </summary>
Public Class ctrDescrizioneProgetto
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

    End Sub
    Public Event Avanti(sender As Object, e As EventArgs)
    Public Event Indietro(sender As Object, e As EventArgs)

    Public Modificato As Boolean
    Public Sub New_Load()
        On Error Resume Next
        txtDescrizione.Text = frmMAIN.ilProgetto.descrizione
        ' Cleared after the assignment because setting Text fires the TextChanged handler, which
        ' sets the flag.
        Modificato = False
    End Sub

    Public Sub Registra()
        On Error Resume Next
        ' If ilProgetto cannot be reached, the error is skipped and Modificato is still cleared.
        frmMAIN.ilProgetto.descrizione = txtDescrizione.Text
        Modificato = False
    End Sub


    Private Sub txtComune_TextChanged(sender As Object, e As EventArgs) Handles txtDescrizione.TextChanged
        Modificato = True
    End Sub

    Public Sub GoBack()
        Me.btnIndietro.PerformClick()
    End Sub
    Public Sub GoForward()
        Me.btnAvanti.PerformClick()
    End Sub
    Public Sub sistema()

    End Sub
    Public Function hafocus() As Boolean
        Return txtDescrizione.Focused
    End Function
    Private Sub btnAvanti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAvanti.Click, btnIndietro.Click
        Registra()
        ' Branches on which button sent the click; any other sender still saves but raises no
        ' event.
        Select Case True
            Case sender Is btnAvanti
                RaiseEvent Avanti(Me, New System.EventArgs())

            Case sender Is btnIndietro
                RaiseEvent Indietro(Me, New System.EventArgs())

            Case Else

        End Select
    End Sub

End Class

''' <summary>
''' The results of a calculation run as text: a title over the lines of a results file, laid over the
''' window that shows it (the engine comparisons of 021's structure, window and floor windows).
''' </summary>
Public Class ctrViewRisultati
    Inherits System.Windows.Forms.UserControl

    Private ReadOnly lblTitolo As New Label With {.Dock = DockStyle.Top, .Height = 24, .TextAlign = ContentAlignment.MiddleLeft}
    Private ReadOnly txtRisultati As New TextBox With {.Dock = DockStyle.Fill, .Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .WordWrap = False}

    Public Sub New()
        lblTitolo.Font = New Font(Font, FontStyle.Bold)
        Controls.Add(txtRisultati)
        Controls.Add(lblTitolo)
    End Sub

    Public Sub titolo(testo As String)
        lblTitolo.Text = testo
    End Sub

    ''' <summary>Shows the text of nomeFile; a missing file shows nothing.</summary>
    Public Sub carica(nomeFile As String)
        txtRisultati.Text = If(IO.File.Exists(nomeFile), IO.File.ReadAllText(nomeFile), "")
    End Sub
End Class

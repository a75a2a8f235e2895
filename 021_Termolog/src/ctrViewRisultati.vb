Namespace Archivi
    ''' <summary>
    ''' The panel that covers a structure window with the text of a CENED+2.0 results file: a title
    ''' strip, the file's lines and a button that closes the panel. Written from its callers
    ''' (titolo, carica).
    ''' </summary>
    Public Class ctrViewRisultati
        Inherits UserControl

        Private lblTitolo As New Label
        Private txtRisultati As New TextBox
        Private WithEvents btnChiudi As New Button

        Public Sub New()
            BackColor = Color.White

            txtRisultati.Multiline = True
            txtRisultati.ReadOnly = True
            txtRisultati.ScrollBars = ScrollBars.Both
            txtRisultati.WordWrap = False
            txtRisultati.Font = New Font(FontFamily.GenericMonospace, 9)
            txtRisultati.Dock = DockStyle.Fill

            lblTitolo.Dock = DockStyle.Top
            lblTitolo.Height = 28
            lblTitolo.TextAlign = ContentAlignment.MiddleLeft
            lblTitolo.Font = New Font(Font.FontFamily, 10, FontStyle.Bold)

            btnChiudi.Text = "Chiudi"
            btnChiudi.Dock = DockStyle.Bottom

            Controls.Add(txtRisultati)
            Controls.Add(btnChiudi)
            Controls.Add(lblTitolo)
        End Sub

        Public Sub titolo(testo As String)
            lblTitolo.Text = testo
        End Sub

        ''' <summary>
        ''' Shows the lines of nomeFile; a missing file leaves the panel empty.
        ''' </summary>
        Public Sub carica(nomeFile As String)
            If IO.File.Exists(nomeFile) Then
                txtRisultati.Text = IO.File.ReadAllText(nomeFile)
            Else
                txtRisultati.Text = ""
            End If
        End Sub

        Private Sub btnChiudi_Click(sender As Object, e As EventArgs) Handles btnChiudi.Click
            Visible = False
            If Parent IsNot Nothing Then Parent.Controls.Remove(Me)
        End Sub
    End Class
End Namespace

Imports SOSTENIBILITA.Archivio

''' <summary>
''' Una foto della documentazione fotografica: l'immagine (URL) con la sua descrizione, che si modifica qui (Aggiorna), e
''' con Navigazione i pulsanti per la foto prima e dopo.
''' </summary>
Public Class ctrFoto_Foto
    Inherits System.Windows.Forms.UserControl

    Public Event Prima(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Event Dopo(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Event Aggiorna(ByVal sender As System.Object, ByVal e As System.EventArgs)

    Public foto As clDocumentazioneFotograficaFoto

    Private ReadOnly picFoto As New PictureBox With {.Dock = DockStyle.Fill, .SizeMode = PictureBoxSizeMode.Zoom}
    Private WithEvents txtDescrizione As New TextBox With {.Dock = DockStyle.Bottom, .Multiline = True, .Height = 40}
    Private WithEvents btnPrima As New Button With {.Dock = DockStyle.Left, .Width = 30, .Text = "<"}
    Private WithEvents btnDopo As New Button With {.Dock = DockStyle.Right, .Width = 30, .Text = ">"}
    Private pCaricamento As Boolean

    Public Property Navigazione As Boolean
        Get
            Return btnPrima.Visible
        End Get
        Set(value As Boolean)
            btnPrima.Visible = value
            btnDopo.Visible = value
        End Set
    End Property

    Public Sub New()
        Me.Controls.Add(picFoto)
        Me.Controls.Add(btnPrima)
        Me.Controls.Add(btnDopo)
        Me.Controls.Add(txtDescrizione)
    End Sub

    Public Sub New_Load()
        On Error Resume Next
        pCaricamento = True
        picFoto.Image = Nothing
        txtDescrizione.Text = ""
        If foto IsNot Nothing Then
            If IO.File.Exists(foto.URL) Then picFoto.Image = TERMOLOG.Strumenti.Immagini.CaricaImmagine(foto.URL)
            txtDescrizione.Text = foto.Descrizione
        End If
        pCaricamento = False
    End Sub

    Private Sub txtDescrizione_TextChanged(sender As Object, e As EventArgs) Handles txtDescrizione.TextChanged
        If pCaricamento OrElse foto Is Nothing Then Exit Sub
        foto.Descrizione = txtDescrizione.Text
        RaiseEvent Aggiorna(Me, New System.EventArgs())
    End Sub

    Private Sub btnPrima_Click(sender As Object, e As EventArgs) Handles btnPrima.Click
        RaiseEvent Prima(Me, New System.EventArgs())
    End Sub

    Private Sub btnDopo_Click(sender As Object, e As EventArgs) Handles btnDopo.Click
        RaiseEvent Dopo(Me, New System.EventArgs())
    End Sub
End Class

Imports PDC.Archivio

''' <summary>
''' One photo of the photographic documentation: the picture, its code and description (edits go back to foto and raise
''' Aggiorna), and the buttons to the previous and next photo (Prima, Dopo), shown while Navigazione is True.
''' </summary>
Public Class ctrFoto_Foto
    Inherits UserControl

    Public foto As clDocumentazioneFotograficaFoto

    Public Event Prima(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Event Dopo(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Event Aggiorna(ByVal sender As System.Object, ByVal e As System.EventArgs)

    Private ReadOnly picFoto As New PictureBox With {.Dock = DockStyle.Fill, .SizeMode = PictureBoxSizeMode.Zoom}
    Private ReadOnly txtCodice As New TextBox With {.Dock = DockStyle.Top}
    Private ReadOnly txtDescrizione As New TextBox With {.Dock = DockStyle.Bottom, .Multiline = True, .Height = 60}
    Private ReadOnly btnPrima As New Button With {.Text = "<", .Dock = DockStyle.Left, .Width = 30}
    Private ReadOnly btnDopo As New Button With {.Text = ">", .Dock = DockStyle.Right, .Width = 30}
    Private pCaricamento As Boolean

    Sub New()
        Controls.Add(picFoto)
        Controls.Add(btnPrima)
        Controls.Add(btnDopo)
        Controls.Add(txtCodice)
        Controls.Add(txtDescrizione)
        AddHandler btnPrima.Click, Sub() RaiseEvent Prima(Me, EventArgs.Empty)
        AddHandler btnDopo.Click, Sub() RaiseEvent Dopo(Me, EventArgs.Empty)
        AddHandler txtCodice.TextChanged, AddressOf Modificato
        AddHandler txtDescrizione.TextChanged, AddressOf Modificato
    End Sub

    Public Property Navigazione As Boolean
        Get
            Return btnPrima.Visible
        End Get
        Set(value As Boolean)
            btnPrima.Visible = value
            btnDopo.Visible = value
        End Set
    End Property

    Public Sub New_Load()
        On Error Resume Next
        pCaricamento = True
        picFoto.Image = Nothing
        txtCodice.Text = ""
        txtDescrizione.Text = ""
        If foto IsNot Nothing Then
            txtCodice.Text = foto.Codice
            txtDescrizione.Text = foto.Descrizione
            If IO.File.Exists(foto.URL) Then
                Using s As New IO.FileStream(foto.URL, IO.FileMode.Open, IO.FileAccess.Read)
                    picFoto.Image = New Bitmap(Image.FromStream(s))
                End Using
            End If
        End If
        pCaricamento = False
    End Sub

    Private Sub Modificato(sender As Object, e As EventArgs)
        If pCaricamento OrElse foto Is Nothing Then Exit Sub
        foto.Codice = txtCodice.Text
        foto.Descrizione = txtDescrizione.Text
        RaiseEvent Aggiorna(Me, EventArgs.Empty)
    End Sub
End Class

''' <summary>
''' Shows a single problem as a title, a text and an image. It also has two buttons, one for info
''' and one for an action, each visible only when its string is not empty. That string is kept in
''' the button's Tag. The control is empty until New_Load fills it after construction.
''' </summary>
Public Class ctrSingoloErrore
    Public Property Modificato As Boolean
    Public Sub New()
        InitializeComponent()
        InitForm()

    End Sub
    
    Private Sub InitForm()

    End Sub

    Public Sub New_Load(titolo As String, testo As String, immagine As Image, info As String, azione As String)
        ButtonX1.Image = Archivi.My.Resources.Resources.info_161
        Label1.Text = titolo
        Label2.Text = testo
        ButtonX1.Tag = info
        ButtonX1.Visible = info <> ""
        ButtonX2.Tag = azione
        ButtonX2.Visible = azione <> ""
        PictureBox1.Image = immagine
        Panel1.Margin = New Padding(0, 3, 0, 3)

    End Sub


    Private Sub Mostra()

    End Sub

    Private Sub Registra()

    End Sub

End Class

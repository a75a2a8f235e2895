' Notice dialog with a picture, taken either from an image file path or from an Image object.
' NonMostrare reads and writes the checkbox directly for the caller, and OK closes the dialog with
' DialogResult.OK.
Imports DevComponents.DotNetBar
Imports Syncfusion.Windows.Forms

Public Class frmAvvisoPic
    Public Property NonMostrare() As Boolean
        Get
            Return chkNonMostrare.Checked
        End Get
        Set(ByVal value As Boolean)
            chkNonMostrare.Checked = value
        End Set
    End Property

    Public Sub New(ByVal testo As String, ByVal immagine As String)
        InitializeComponent()
        LabelX1.Text = testo
        ' A missing path leaves the picture box empty instead of failing; loading goes through
        ' Immagini.CaricaImmagine.
        If IO.File.Exists(immagine) Then
            PictureBox1.Image = Immagini.CaricaImmagine(immagine)
        End If
    End Sub
    Public Sub New(ByVal testo As String, ByVal immagine As Image)
        InitializeComponent()
        LabelX1.Text = testo
        PictureBox1.Image = immagine
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        On Error Resume Next
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub


    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub


End Class

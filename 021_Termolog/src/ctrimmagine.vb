' Lets the user pick an image file, shows its path in TextBox1 and previews the image in
' PictureBox2.
Imports TERMOLOG.Strumenti
Imports System.Windows.Forms
Public Class ctrimmagine
    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next
        Dim Nmfile As String = " "
        Dim ofd2 As New OpenFileDialog
        ofd2.Title = "Seleziona l'immagine da inserire nella relazione"
        ofd2.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyPictures
        ofd2.Filter = Programma.FiltroImmagini("Immagini", True)
        ' Cancelling leaves both the path and the preview unchanged.
        If ofd2.ShowDialog = Windows.Forms.DialogResult.OK Then
            Nmfile = ofd2.FileName
        Else
            Exit Sub
        End If
        TextBox1.Text = Nmfile

        Dim img As Image = Image.FromFile(Nmfile)
        ' The previous image is disposed only after the new one is assigned, which frees its
        ' memory and file lock.
        Dim oldImg As Image = PictureBox2.Image
        PictureBox2.Image = img
        If oldImg IsNot Nothing Then oldImg.Dispose()
        PictureBox2.Update()
    End Sub

End Class

' Stand-in for LOGICAL_Strumenti.Utility.Immagini.Immagini: saves an image to a file, in the format its extension names.
Namespace Utility.Immagini
    Public Module Immagini
        Public Sub SalvaImmagine(immagine As System.Drawing.Image, nomeFile As String)
            If immagine Is Nothing Then Exit Sub
            Dim formato = System.Drawing.Imaging.ImageFormat.Png
            Select Case IO.Path.GetExtension(nomeFile).ToLower()
                Case ".jpg", ".jpeg" : formato = System.Drawing.Imaging.ImageFormat.Jpeg
                Case ".bmp" : formato = System.Drawing.Imaging.ImageFormat.Bmp
            End Select
            immagine.Save(nomeFile, formato)
        End Sub
    End Module
End Namespace

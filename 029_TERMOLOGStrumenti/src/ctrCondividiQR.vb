' Shares a picture as a QR code. The picture is first watermarked and saved to a temp PNG, which
' an external uploader program sends off; the uploader's exit code and a temp text file supply the
' resulting link. The link's host is rewritten and encoded into a 300x300 QR image shown in the
' picture box. Calls start from new_load or a click on the QR box, and both go through apri.
Imports Syncfusion.Pdf.Barcode
Imports System.Drawing.Imaging
Imports System.IO


Public Class ctrCondividiQR

    Private _webService As New it.logical.www3.Activator
    Private _webServiceAU As New it.logical.www.ServiceAU
    Private _cc As String = "0"
    Private Const ID As Integer = 127561


    Public Sub condividi(immagine As String)
        Try
            ' The watermarked copy goes to a fixed temp name, so each call overwrites the last one
            ' and the source file stays untouched.
            Dim tempImage As String = Path.Combine(Path.GetTempPath(), "socialTemp.png")
            Using immagineWatermark As Image = inserisciWatermark(immagine)
                immagineWatermark.Save(tempImage, ImageFormat.Png)
            End Using

            immagine = tempImage

            lblCaricamento.Visible = True
            pictureBoxQR.Visible = False

            ' The uploader runs synchronously, so the UI waits here, and a failed upload comes
            ' back as an empty string.
            Dim _linkdropbox As String = uploadTODropBox(immagine)

            ' On an empty link the loading label is hidden and no QR is shown.
            If _linkdropbox <> "" Then
                ' Changing the host makes the scanned QR point at the file content rather than at
                ' a share page.
                _linkdropbox = _linkdropbox.Replace("www.dropbox.com", "dl.dropboxusercontent.com")

                Dim qrCode = New PdfQRBarcode With {
                    .Text = _linkdropbox
                    }

                Dim imageBarcode As Image = qrCode.ToImage(New SizeF(300, 300))

                Dim tempQRCode As String = Path.Combine(Path.GetTempPath(), "TermologShare.png")
                imageBarcode.Save(tempQRCode, ImageFormat.Png)

                lblCaricamento.Visible = False
                ' The old image is disposed only after the new one is assigned, so the picture box
                ' never holds a disposed image.
                Dim vecchiaImmagine As Image = pictureBoxQR.Image
                pictureBoxQR.Image = imageBarcode
                If vecchiaImmagine IsNot Nothing Then vecchiaImmagine.Dispose()
                pictureBoxQR.Visible = True
            Else
                lblCaricamento.Visible = False
            End If
        Catch ex As Exception
            ' Errors go to the debug output and are shown to the user.
            Debug.WriteLine(ex.ToString)
            lblCaricamento.Visible = False
            MessageBox.Show(ex.Message)
        End Try

    End Sub


    Private Function uploadTODropBox(_fileOrigine As String) As String
        Using _process As New Process()
            _process.StartInfo.FileName = Path.Combine(Programma.Folder_Eseguibile(), "DropBox", "DropboxUpload.exe")
            ' Each argument is quoted so a path with spaces stays a single argument, e.g. "0"
            ' "127561" "C:\Temp\socialTemp.png".
            _process.StartInfo.Arguments = """" & _cc & """" & " " & """" & ID & """" & " " & """" & _fileOrigine & """"
            _process.Start()
            _process.WaitForExit()
            ' The link file is read only on exit code 0; a non-zero code or a missing file gives
            ' String.Empty.
            If _process.ExitCode = 0 Then 'errcode 0 = ok
                Dim tempFileNameDrpAddr As String = Path.Combine(Path.GetTempPath(), "drpAddr.txt")
                If File.Exists(tempFileNameDrpAddr) Then
                    Return File.ReadAllText(tempFileNameDrpAddr)
                End If
            End If
        End Using
        Return String.Empty
    End Function

    Private Sub apri(percorsoImmagine As String)
        ' An empty path means the user picks the image in a file dialog, and cancelling that
        ' dialog does nothing.
        If percorsoImmagine <> "" Then
            condividi(percorsoImmagine)
        Else
            Dim dialog As New OpenFileDialog()

            If dialog.ShowDialog = DialogResult.OK Then
                condividi(dialog.FileName)
            End If
        End If
    End Sub

    Public Sub new_load(percorsoImmagine As String)
        apri(percorsoImmagine)
    End Sub


    Private Sub PictureBox1_ClickAsync(sender As Object, e As EventArgs) Handles pictureBoxQR.Click
        apri("")
    End Sub

    Private Function inserisciWatermark(immagine As String) As Image
        Dim returnValue As Image = Immagini.CaricaImmagine(immagine)
        Dim grafica As Graphics = Graphics.FromImage(returnValue)
        Dim waterMarkingLogo As Image = Immagini.CaricaImmagine("D:\watermark_logo.png")

        ' The logo sits 50 px in from the right and bottom edges, e.g. a 1920x1080 picture with a
        ' 200x100 logo puts it at (1670, 930).
        Dim posX = returnValue.Width - waterMarkingLogo.Width - 50
        Dim posY = returnValue.Height - waterMarkingLogo.Height - 50

        grafica.DrawImage(waterMarkingLogo, posX, posY)
        grafica.Dispose()
        waterMarkingLogo.Dispose()

        ' The caller owns the returned image and must dispose it, as condividi does with Using.
        Return returnValue
    End Function
End Class

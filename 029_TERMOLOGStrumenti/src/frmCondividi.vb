' Lets the user share an image file as a QR code or save a copy of it. The five share buttons all
' run one path, which stamps a logo on the image, writes it to a temp PNG, uploads it through an
' external uploader process and turns the returned link into a QR code. The preview is then
' darkened and the QR code and a caption are drawn over it. The flag condivisioneEffettuata stops
' a second upload once the QR code is showing. The sixth button only copies the original file to a
' path the user picks.
Imports System.Drawing.Imaging
Imports System.IO
Imports Syncfusion.Pdf
Imports Syncfusion.Pdf.Barcode
Imports System.Drawing.Drawing2D

Public Class frmCondividi

    Private pImmagine As String = ""
    Private _webService As New it.logical.www3.Activator()
    Private _cc As String = "0"
    Private Const ID As Integer = 127561
    Dim codiceQR As Image
    ''' <summary>
    ''' Becomes True only after a QR code has been drawn, and the share buttons do nothing from then
    ''' on.
    ''' </summary>
    Dim condivisioneEffettuata As Boolean = False

    Public Sub New(immagine As String)

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        pImmagine = immagine

    End Sub

    Private Sub frmCondividi_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        On Error Resume Next
        btnCondividi1.Image = My.Resources.facebook
        btnCondividi2.Image = My.Resources.intagram
        btnCondividi3.Image = My.Resources.linkedin
        btnCondividi4.Image = My.Resources.twitter
        btnCondividi5.Image = My.Resources.whatsapp
        btnCondividi6.Image = My.Resources.Background
        ' An empty path leaves the icons set but the preview empty.
        If pImmagine = "" Then Exit Sub
        PictureBox1.Image = Immagini.CaricaImmagine(pImmagine)
        ' Scales the width to keep the image's aspect ratio at the box's height: a 640×480 image
        ' in a 300-pixel-high box becomes 400 wide.
        Dim newW As Double = PictureBox1.Image.Width * PictureBox1.Height / PictureBox1.Image.Height
        PictureBox1.Width = CInt(newW)
        ' Centres the box horizontally, shifted 8 pixels left.
        PictureBox1.Left = CInt((Me.Width - newW) / 2 - 8)
        PictureBox1.SizeMode = PictureBoxSizeMode.StretchImage
    End Sub

    Private Sub condividi(immagine As String)
        Try
            ' Each share overwrites this same temp file, so the uploaded file is always the
            ' watermarked copy and never the original.
            Dim _fileWatermark As String = Path.Combine(Path.GetTempPath(), "socialTemp.png")
            Using imgWatermark As Image = inserisciWatermark(immagine)
                imgWatermark.Save(_fileWatermark, ImageFormat.Png)
            End Using
            immagine = _fileWatermark
            lblCaricamento.Visible = True
            Dim url As String = uploadTODropBox(immagine)
            ' An empty link means the uploader failed or wrote no address, so the share stops
            ' quietly with no QR code.
            If url = "" Then
                lblCaricamento.Visible = False
                Exit Sub
            End If
            ' Swaps the host so the QR code points at the file's direct-download address instead
            ' of the web page.
            url = url.Replace("www.dropbox.com", "dl.dropboxusercontent.com")
            Dim qrCode As New PdfQRBarcode()
            qrCode.Text = url
            Dim codeImage As Image = qrCode.ToImage(New SizeF(250, 250))
            Dim _file As String = Path.Combine(Path.GetTempPath(), "TermologShare.png")
            codeImage.Save(_file, ImageFormat.Png)
            lblCaricamento.Visible = False
            codiceQR = codeImage
            ' Darkens a copy of the preview so the white caption and the QR code stand out. The
            ' result replaces the displayed image.
            PictureBox1.Image = CBrightness(PictureBox1.Image, -50)
            Dim g As Graphics = Graphics.FromImage(PictureBox1.Image)
            ' Centres the 250×250 QR code on the darkened image.
            Dim x As Integer = CInt(PictureBox1.Image.Width / 2 - codiceQR.Width / 2)
            Dim y As Integer = CInt(PictureBox1.Image.Height / 2 - codiceQR.Height / 2)
            g.DrawImage(codiceQR, x, y)
            Dim StrFmt As New StringFormat
            StrFmt.Alignment = StringAlignment.Center
            ' Writes the caption centred in the band from 10 pixels under the QR code down to the
            ' bottom of the image.
            g.DrawString("Inquadra questo QR con la tua app TermoTAB", New Font(Me.Font.FontFamily, 20), Brushes.White, New RectangleF(0, y + codiceQR.Height + 10, PictureBox1.Image.Width, PictureBox1.Image.Height - codiceQR.Height - 10), StrFmt)
            g.Dispose()
            condivisioneEffettuata = True
            PictureBox1.Invalidate()
            PictureBox1.Refresh()
        Catch ex As Exception
            Debug.WriteLine(ex.ToString())
            lblCaricamento.Visible = False
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the uploaded file's link, or an empty string if it fails. It blocks the UI thread
    ''' until the uploader process exits.
    ''' </summary>
    Private Function uploadTODropBox(_fileOrigine As String) As String
        Using DropBoxProcess As New Process()
            DropBoxProcess.StartInfo.FileName = Path.Combine(Programma.Folder_Eseguibile(), "DropBox", "DropboxUpload.exe")
            ' Each argument is wrapped in quotes so that paths with spaces arrive as one argument.
            DropBoxProcess.StartInfo.Arguments = """" & _cc & """ """ & CStr(ID) & """ """ & _fileOrigine & """"
            DropBoxProcess.Start()
            DropBoxProcess.WaitForExit()
            ' Success needs both exit code 0 and the address file that the uploader leaves in the
            ' temp folder.
            If DropBoxProcess.ExitCode = 0 Then
                Dim _fileDropBoxAddress As String = Path.Combine(Path.GetTempPath(), "drpAddr.txt")
                If File.Exists(_fileDropBoxAddress) Then Return File.ReadAllText(_fileDropBoxAddress)
            Else
                Return ""
            End If
        End Using
        Return ""
    End Function

    Private Function inserisciWatermark(immagine As String) As Image
        Dim img As Image = Immagini.CaricaImmagine(immagine)
        Dim g As Graphics = Graphics.FromImage(img)
        Dim smallLogo As Image = My.Resources.TRM_LOGO_MARK
        ' Puts the logo 150 pixels from the right edge and 50 from the bottom.
        Dim x As Integer = img.Width - smallLogo.Width - 150
        Dim y As Integer = img.Height - smallLogo.Height - 50
        g.DrawImage(smallLogo, x, y)
        g.Dispose()
        Return img
    End Function

    Private Sub btnCondividi1_Click(sender As Object, e As EventArgs) Handles btnCondividi5.Click, btnCondividi4.Click, btnCondividi3.Click, btnCondividi2.Click, btnCondividi1.Click
        If pImmagine = "" Then Exit Sub
        ' Once a QR code is shown, further clicks on any share button are ignored.
        If condivisioneEffettuata Then Exit Sub
        condividi(pImmagine)
    End Sub

    ''' <summary>
    ''' Overlays black (negative) or white (positive) on a copy of the image, with an opacity of
    ''' |Brightness| percent.
    ''' </summary>
    Private Function CBrightness(ByVal CurrentImage As Image, ByVal Brightness As Integer) As Bitmap
        Dim BSign As Integer = 0
        If Brightness > 0 Then
            BSign = 1
        ElseIf Brightness < 0 Then
            BSign = -1
            ' Turns a negative value into its magnitude, so -50 gives BSign -1 and Brightness 50.
            Brightness = 100 - (100 + Brightness)
        End If
        ' Zero returns an unchanged copy.
        If BSign = 0 Then Return CType(CurrentImage.Clone(), Bitmap)
        Dim nB As Bitmap = CType(CurrentImage.Clone(), Bitmap)
        Dim Rectangle As New Rectangle(0, 0, nB.Width, nB.Height)
        Using nG As Graphics = Graphics.FromImage(nB)
            Dim nA As New ImageAttributes()
            ' Only the alpha row is non-zero, so each pixel's colour becomes alpha×BSign, which
            ' clamps to black for -1 or white for 1. Alpha is scaled by Brightness/100, 0.5 for
            ' -50.
            Dim Matrix As ColorMatrix = New ColorMatrix(
            New Single()() {
            New Single() {0, 0, 0, 0, 0},
            New Single() {0, 0, 0, 0, 0},
            New Single() {0, 0, 0, 0, 0},
            New Single() {BSign, BSign, BSign, CSng(Brightness / 100.0), 0},
            New Single() {0, 0, 0, 0, 0}
            })
            nA.SetColorMatrix(Matrix)
            ' Draws the recoloured copy over itself, which blends a half-transparent black layer
            ' onto the picture at -50.
            nG.DrawImage(nB, Rectangle, 0, 0, nB.Width, nB.Height, GraphicsUnit.Pixel, nA)
        End Using
        Return nB
    End Function

    ''' <summary>
    ''' Shows the panel in front of the other controls.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        panelQRStore.BringToFront()
        panelQRStore.Visible = True
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        panelQRStore.Visible = False
    End Sub

    Private Sub btnCondividi6_Click(sender As Object, e As EventArgs) Handles btnCondividi6.Click
        On Error Resume Next
        SaveFileDialog1.FileName = Path.GetFileName(pImmagine)
        SaveFileDialog1.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyPictures
        SaveFileDialog1.OverwritePrompt = True
        If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            Err.Clear()
            FileCopy(pImmagine, SaveFileDialog1.FileName)
            ' Because On Error Resume Next is active, a failed copy shows its error message
            ' instead of throwing.
            If Err.Number <> 0 Then MessageBox.Show(Err.Description)
        End If
    End Sub
End Class

' Hosts a picture box that shows one image for an archive record, taken from a file, a DXF/DWG
' preview, a base64 string, a dropped file, a URL or a DIB from the clipboard format, with a
' placeholder cover when there is nothing to show. pNomeImmagine holds the current file path and
' pctImmagine.Tag the path last picked or set. Immagine_Anteprima is the single routine that
' reloads the picture and raises CambiataImmagine. Registra later copies the chosen file into
' CartellaImmagine and rebases the stored path there, and Modificato flags user edits for the
' host.
Imports TERMOLOG.Archivi
Imports System.IO
Imports System.Runtime.InteropServices

Namespace Global.TERMOLOG.Archivi
Public Class ctrImage

    Public Event CambiataImmagine()

    Public Sub SetImmagine(ByVal ima As Image)
        pctImmagine.Image = ima

    End Sub
    ''' <summary>
    ''' Only the file name of the stored path is kept and joined to the given folder, so
    ''' "C:\old\a.jpg" with folder "D:\img" is loaded from "D:\img\a.jpg".
    ''' </summary>
    Public Sub Mostra(immagine As String, _CartellaImmagini As String)
        On Error Resume Next

        Me.CartellaImmagine = _CartellaImmagini

        immagine = IO.Path.Combine(_CartellaImmagini, IO.Path.GetFileName(immagine))

        Me.Immagine_Anteprima(immagine)
    End Sub
    Public Function GetSize() As Size
        Return Me.pctImmagine.Size
    End Function
    ''' <summary>
    ''' The placeholder cover is reported as no image: when the encoded picture equals the encoded
    ''' cover resource, an empty string is returned, which Mostra(String) turns back into the cover.
    ''' </summary>
    Public Function GetImagebase64() As String
        If pctImmagine.Image Is Nothing OrElse Strumenti.Immagini.EncodeImage((pctImmagine.Image)) = Strumenti.Immagini.EncodeImage(My.Resources.copertina) Then
            Return ""
        Else
            Return Strumenti.Immagini.EncodeImage((pctImmagine.Image))
        End If
    End Function
    Public Sub Mostra(stringaBase64 As String)
        If stringaBase64 = "" Then
            Me.SetImmagine(My.Resources.copertina)
        Else
            Me.SetImmagine(Strumenti.Immagini.DecodeImage(stringaBase64))

        End If


    End Sub
    ''' <summary>
    ''' Copies the current image file into CartellaImmagine unless it already lives there, compared
    ''' without case, and only then points pNomeImmagine at the copy.
    ''' </summary>
    Public Sub Registra()

        On Error Resume Next

        'Trasferisco l'immagine nuova nella cartella di lavoro
        If CartellaImmagine <> "" Then
            If Directory.Exists(CartellaImmagine) Then
                If IO.File.Exists(Me.pNomeImmagine) Then

                    Dim NewNome As String = Path.Combine(CartellaImmagine, Path.GetFileName(Me.pNomeImmagine))
                    ' Clearing first makes the check below reflect only the copy, so a failed copy
                    ' keeps the old path.
                    Err.Clear()
                    If Me.pNomeImmagine.ToLower <> NewNome.ToLower Then
                        FileCopy(Me.pNomeImmagine, NewNome)
                    End If
                    '  Forzo il nome dell'immagine in locale che è alla cartella immagini
                    If Err.Number = 0 Then pNomeImmagine = NewNome

                End If
            End If
        End If

    End Sub


    ''' <summary>
    ''' Opens the file chooser in the folder of the previously chosen image, if any, and on a
    ''' non-empty choice shows it and marks the control modified.
    ''' </summary>
    Private Sub Immagine_Chiedi()

        On Error Resume Next

        Dim Cartella1 As String = ""

        If pctImmagine.Tag <> "" Then
            Cartella1 = IO.Path.GetDirectoryName(pctImmagine.Tag)
        End If

        Dim nome As String
        nome = Strumenti.Programma.ChiediFileImmagine(Cartella1, True)
        If nome <> "" Then
            pctImmagine.Tag = nome
            Immagine_Anteprima(nome)
            Me.pNomeImmagine = nome
            Me.Modificato = True

        End If


    End Sub
    ''' <summary>
    ''' Every load goes through here: the picture is cleared first, so a missing file leaves it
    ''' empty unless Copertina asks for the cover.
    ''' </summary>
    Private Sub Immagine_Anteprima(nome As String)


        On Error Resume Next

        pctImmagine.Image = Nothing
        pctImmagine.SizeMode = PictureBoxSizeMode.Zoom

        If File.Exists(nome) Then
            ' For a drawing such as "pianta.DWG" a preview image sized to the picture box is
            ' generated, and pNomeImmagine becomes that preview path instead of the drawing.
            If nome.ToLower.EndsWith(".dxf") Or nome.ToLower.EndsWith(".dwg") Then
                Dim immagine As String
                immagine = Strumenti.Immagini.AnteprimaDXFDWG(pctImmagine.Width, pctImmagine.Height, nome)
                pctImmagine.Image = Strumenti.Immagini.CaricaImmagine(immagine)

                pNomeImmagine = immagine
            Else
                pctImmagine.Image = Strumenti.Immagini.CaricaImmagine(nome)
                pNomeImmagine = nome
            End If
        Else
            If Copertina Then
                pctImmagine.Image = My.Resources.copertina
            End If
        End If

        ' Raised on every call, including failed loads and the empty name used by the delete
        ' button.
        RaiseEvent CambiataImmagine()
    End Sub

    Private Sub pctImmagine_Click(sender As Object, e As EventArgs) Handles pctImmagine.Click
        Immagine_Chiedi()

    End Sub


    ''' <summary>
    ''' Opens the file in Tag with its associated program; Modificato is set even when the file is
    ''' missing.
    ''' </summary>
    Private Sub btnModifica_Copertina_Click(sender As Object, e As EventArgs) Handles btnModifica_Copertina.Click

        On Error Resume Next

        If File.Exists(pctImmagine.Tag) Then
            '   Apro la foto importata 
            Process.Start(pctImmagine.Tag)

        Else
            MsgBox(My.Resources.Il_file_richiesto_non_esiste, MsgBoxStyle.Exclamation, My.Resources.Attenzione)

        End If
        Me.Modificato = True

    End Sub

    Private Sub btnEliminaCopertina_Click(sender As Object, e As EventArgs) Handles btnEliminaCopertina.Click

        On Error Resume Next

        pctImmagine.Tag = ""
        If Copertina Then
            pctImmagine.Image = My.Resources.copertina
        Else
            pctImmagine.Image = Nothing
        End If


        ' With an empty name no file exists, so this clears the picture, restores the cover only
        ' when Copertina is set, and raises CambiataImmagine.
        Immagine_Anteprima("")
        pNomeImmagine = ""
        Me.Modificato = True

    End Sub
    Private Sub btnNuova_copertina_Click(sender As Object, e As EventArgs) Handles btnNuova_copertina.Click
        Immagine_Chiedi()
        Me.Modificato = True
    End Sub


    ''' <summary>
    ''' Text drops are accepted only as http or https addresses, which are downloaded into
    ''' CartellaImmagine under the URL's last segment and then shown through NomeImmagine.
    ''' </summary>
    Private Sub pctImmagine_DragDrop(sender As Object, e As DragEventArgs) Handles pctImmagine.DragDrop

        On Error Resume Next


        If e.Data.GetDataPresent(DataFormats.Text) Then

            Dim immagine As String = e.Data.GetData(DataFormats.Text)
            If immagine <> "" Then

                If immagine.ToLower.Contains("http://") OrElse immagine.ToLower.Contains("https://") Then
                    Dim scaricata As String = Path.Combine(Me.CartellaImmagine, Path.GetFileName(immagine))
                    My.Computer.Network.DownloadFile(immagine, scaricata)
                    If File.Exists(scaricata) Then Me.NomeImmagine = scaricata
                Else
                    MsgBox(My.Resources.Rilasci_qui_un_immagine, MsgBoxStyle.Information, My.Resources.Attenzione)
                End If

            End If
        Else


            If e.Data.GetDataPresent(DataFormats.FileDrop) Then

                Dim MyFiles() As String
                ' Assign event data to an array.
                MyFiles = e.Data.GetData(DataFormats.FileDrop)

                ' Only the first dropped file is used.
                Immagine_Anteprima(MyFiles(0))


            Else

                If e.Data.GetDataPresent(DataFormats.Dib) Then

                    Dim img As Object = e.Data.GetData(DataFormats.Dib)

                    If TypeOf img Is MemoryStream Then
                        Dim ms As MemoryStream = CType(img, MemoryStream)
                        Dim dibBytes() As Byte = ms.ToArray()

                        ' Each Byte element has size one, so the block holds exactly the DIB
                        ' bytes; it is freed as soon as the image has been built.
                        Dim ptr As System.IntPtr = Marshal.AllocCoTaskMem(Marshal.SizeOf(dibBytes(0)) * dibBytes.Length)
                        Marshal.Copy(dibBytes, 0, ptr, dibBytes.Length)

                        Dim dib As New dib()
                        pctImmagine.Image = dib.WithHBitmap(ptr)

                        Marshal.FreeCoTaskMem(ptr)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Accepting every effect lets any drag source drop here; the drop handlers decide what the
    ''' data means.
    ''' </summary>
    Private Sub pctImmagine_DragEnter(sender As Object, e As DragEventArgs) Handles pctImmagine.DragEnter
        e.Effect = DragDropEffects.All
    End Sub

    Private Sub pctImmagine_DragOver(sender As Object, e As DragEventArgs) Handles pctImmagine.DragOver
        e.Effect = DragDropEffects.All
    End Sub


#Region "Proprieta"

    'Immagine da mostrare se non ce n'è 
    Public Property Copertina As Boolean = True


    Private pNomeImmagine As String = ""
    Public Property CartellaImmagine As String

    Public Property Modificato As Boolean
    ''' <summary>
    ''' Setting the name stores it in both the field and the Tag and loads it, so the displayed
    ''' image follows the property.
    ''' </summary>
    Public Property NomeImmagine As String
        Set(value As String)
            pNomeImmagine = value
            pctImmagine.Tag = value
            Immagine_Anteprima(value)
        End Set
        Get
            ' A Nothing value is normalised so callers always get a string.
            If String.IsNullOrEmpty(pNomeImmagine) Then pNomeImmagine = ""

            Return pNomeImmagine
        End Get
    End Property


#End Region


    Public Sub New()

        ' La chiamata è richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Me.ToolStrip1.Renderer = New Strumenti.MyRendererToolbarPiatta

        ' The control starts on the cover image whatever Copertina says.
        pctImmagine.Image = My.Resources.copertina

    End Sub

    ''' <summary>
    ''' Drops on the panel land here, and drops on the picture box reach both this and
    ''' pctImmagine_DragDrop; files go through NomeImmagine so the Tag is updated too.
    ''' </summary>
    Private Sub pctCopertina_DragDrop(sender As Object, e As DragEventArgs) Handles pctImmagine.DragDrop, PanelImmagine.DragDrop
        On Error Resume Next
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim MyFiles() As String
            ' Assign event data to an array.
            MyFiles = e.Data.GetData(DataFormats.FileDrop)
            Me.NomeImmagine = MyFiles(0)
        End If

    End Sub

    Private Sub pctCopertina_DragOver(sender As Object, e As DragEventArgs) Handles pctImmagine.DragOver, PanelImmagine.DragOver
        e.Effect = DragDropEffects.All
    End Sub

    Private Sub pctCopertina_DragEnter(sender As Object, e As DragEventArgs) Handles pctImmagine.DragEnter, PanelImmagine.DragEnter
        e.Effect = DragDropEffects.All
    End Sub

    Private Sub pctImmagine_Paint(sender As Object, e As PaintEventArgs) Handles pctImmagine.Paint
        On Error Resume Next
        ' The rectangle starts at y -1, so its top edge falls outside the client area and only the
        ' left, right and bottom sides are drawn.
        e.Graphics.DrawRectangle(Pens.Silver, 0, -1, pctImmagine.ClientSize.Width - 1, pctImmagine.ClientSize.Height - 1)

    End Sub
End Class

End Namespace

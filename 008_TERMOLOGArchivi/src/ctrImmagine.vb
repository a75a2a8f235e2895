' A user control that shows one picture and lets the user replace it by clicking to pick a file,
' or by dropping a file, a web address or a bitmap onto it; a button clears it. File-based paths
' go through Immagine_Anteprima, which resets the box to the placeholder cover, loads the file if
' it exists (rendering a preview for .dxf/.dwg drawings) and raises CambiataImmagine.
' pNomeImmagine tracks the current file and pModificato records changes made by the user. Registra
' then copies the chosen file into CartellaImmagine so the stored name points inside that folder.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports System.IO

Namespace Global.TERMOLOG.Archivi
Public Class ctrImmagine

    Public Event CambiataImmagine()

    Private pCartellaImmagine As String
    Private pModificato As Boolean
    Private pNomeImmagine As String
    ''' <summary>
    ''' The placeholder shown when nothing is loaded; GetImagebase64 compares the box's image with
    ''' this exact instance, so the box must show this object for the comparison to hold.
    ''' </summary>
    Private pCopertina As Image = My.Resources.copertina

    Public Property CartellaImmagine() As String
        Get
            Return pCartellaImmagine
        End Get
        Set(ByVal value As String)
            pCartellaImmagine = value
        End Set
    End Property

    Public Property Modificato() As Boolean
        Get
            Return pModificato
        End Get
        Set(ByVal value As Boolean)
            pModificato = value
        End Set
    End Property

    Public Property NomeImmagine() As String
        Get
            Return pNomeImmagine
        End Get
        Set(ByVal value As String)
            pNomeImmagine = value
            ' Tag keeps the path so that Immagine_Chiedi can open its dialog in this file's
            ' folder.
            pctImmagine.Tag = value
            ' For a drawing file the preview replaces pNomeImmagine with the rendered image's
            ' path; for a missing file the name keeps the given value.
            Immagine_Anteprima(value)
        End Set
    End Property

    Public Property NoBorder As Boolean

    ''' <summary>
    ''' Unlike NomeImmagine, this leaves Tag and Modificato untouched.
    ''' </summary>
    Public Sub Mostra(ByVal immagine As String, ByVal _CartellaImmagini As String)
        On Error Resume Next
        pCartellaImmagine = _CartellaImmagini
        Immagine_Anteprima(immagine)
    End Sub

    Public Sub Mostra(ByVal stringaBase64 As String)
        ' An empty string clears the box to no image rather than the placeholder; GetImagebase64
        ' then returns "".
        If stringaBase64 = "" Then
            pctImmagine.Image = Nothing
            Exit Sub
        End If
        pctImmagine.Image = Immagini.DecodeImage(stringaBase64)
    End Sub

    ''' <summary>
    ''' The placeholder is not encoded: an empty string is returned when nothing has been
    ''' chosen.
    ''' </summary>
    Public Function GetImagebase64() As String
        If pctImmagine.Image Is Nothing OrElse pctImmagine.Image Is pCopertina Then Return ""
        Return Immagini.EncodeImage(pctImmagine.Image)
    End Function

    ''' <summary>
    ''' Copies the chosen file into CartellaImmagine and repoints pNomeImmagine to the copy, e.g.
    ''' C:\tmp\a.jpg with folder D:\img becomes D:\img\a.jpg. It does nothing if the folder is empty
    ''' or missing or the file no longer exists.
    ''' </summary>
    Public Sub Registra()
        On Error Resume Next
        If CartellaImmagine = "" Then Exit Sub
        If Not Directory.Exists(CartellaImmagine) Then
            Exit Sub
        End If
        If File.Exists(pNomeImmagine) Then
            Dim nuovonome As String = Path.Combine(CartellaImmagine, Path.GetFileName(pNomeImmagine))
            ' The case-insensitive comparison skips the copy when the file already lies in the
            ' folder, which would otherwise copy a file onto itself.
            If pNomeImmagine.ToLower <> nuovonome.ToLower Then
                Err.Clear()
                FileCopy(pNomeImmagine, nuovonome)
                ' If the copy fails, pNomeImmagine keeps pointing at the original file.
                If Err.Number <> 0 Then Exit Sub
            End If
            pNomeImmagine = nuovonome
        End If
    End Sub

    Private Sub Immagine_Chiedi()
        On Error Resume Next
        Dim cartella As String = ""

        If pctImmagine.Tag <> "" Then
            cartella = Path.GetDirectoryName(pctImmagine.Tag)
        End If
        Dim nomeFile As String = Programma.ChiediFileImmagine(cartella, True)
        ' An empty result means the dialog was cancelled, and nothing changes.
        If nomeFile = "" Then Exit Sub

        pctImmagine.Tag = nomeFile
        Immagine_Anteprima(nomeFile)
        ' This is assigned after the preview so that for a drawing the stored name is the drawing
        ' itself, not the preview image that Immagine_Anteprima wrote into pNomeImmagine.
        pNomeImmagine = nomeFile
        pModificato = True
    End Sub

    ''' <summary>
    ''' Shows an image that has no file behind it; with the name cleared, Registra finds no file and
    ''' does nothing. It neither sets Modificato nor raises CambiataImmagine.
    ''' </summary>
    Public Sub setImmagine(immagine As Image)
        pNomeImmagine = ""
        pctImmagine.Image = immagine
    End Sub
    Private Sub Immagine_Anteprima(ByVal nome As String)
        On Error Resume Next

        ' The placeholder is set first, so a missing or unreadable file leaves the cover visible;
        ' On Error Resume Next carries on past a failed load.
        pctImmagine.Image = pCopertina
        pctImmagine.SizeMode = PictureBoxSizeMode.Zoom
        If File.Exists(nome) Then
            If nome.ToLower.EndsWith(".dxf") _
                Or nome.ToLower.EndsWith(".dwg") Then

                ' The drawing is rendered at the box's current size, and that image file is what
                ' gets loaded and remembered.
                Dim imaggraph As String = Immagini.AnteprimaDXFDWG(pctImmagine.Width, pctImmagine.Height, nome)
                pctImmagine.Image = Immagini.CaricaImmagine(imaggraph)
                pNomeImmagine = imaggraph
            Else
                pctImmagine.Image = Immagini.CaricaImmagine(nome)
                pNomeImmagine = nome
            End If

        End If
        ' The event fires even when no file was found and the cover is shown.
        RaiseEvent CambiataImmagine()
    End Sub

    Private Sub pctImmagine_Click(ByVal sender As Object, e As EventArgs) Handles pctImmagine.Click
        Immagine_Chiedi()
    End Sub

    Private Sub pctImmagine_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles pctImmagine.DragDrop
        On Error Resume Next
        If e.Data.GetDataPresent(DataFormats.Text) Then
            Dim indirizzo As String = e.Data.GetData(DataFormats.Text)
            If indirizzo = "" Then Exit Sub

            ' Web addresses are downloaded into CartellaImmagine under the last part of the
            ' address, and the downloaded file becomes the image.
            If indirizzo.ToLower.Contains("http://") OrElse indirizzo.ToLower.Contains("https://") Then
                Dim scaricata As String = Path.Combine(CartellaImmagine, Path.GetFileName(indirizzo))
                My.Computer.Network.DownloadFile(indirizzo, scaricata)
                If File.Exists(scaricata) Then
                    NomeImmagine = scaricata
                    pModificato = True
                End If
                Exit Sub
            End If
            ' Text that is not a web address is rejected with a message.
            MsgBox(My.Resources.Rilasci_qui_un_immagine, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim files As String() = CType(e.Data.GetData(DataFormats.FileDrop), String())
            ' Only the first dropped file is used; the name and Modificato are set by
            ' pctCopertina_DragDrop, which also handles this event.
            Immagine_Anteprima(files(0))
            Exit Sub
        End If

        If e.Data.GetDataPresent(DataFormats.Dib) Then

            Dim data = e.Data.GetData(DataFormats.Dib)
            ' The bitmap data arrives as a MemoryStream, and its bytes are copied into unmanaged
            ' memory for dib.WithHBitmap; that memory is freed once the image has been built.
            Dim i = CType(data, MemoryStream)

            If i IsNot Nothing Then
                Dim img = i.ToArray()

                Dim gch = System.Runtime.InteropServices.Marshal.AllocCoTaskMem(Runtime.InteropServices.Marshal.SizeOf(img(0)) * img.Length)

                System.Runtime.InteropServices.Marshal.Copy(img, 0, gch, img.Length)

                Dim bmp As New dib()

                pctImmagine.Image = bmp.WithHBitmap(gch)

                Runtime.InteropServices.Marshal.FreeCoTaskMem(gch)
            End If
        End If

    End Sub


    Private Sub pctImmagine_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles pctImmagine.DragEnter
        ' Accepting every effect lets text, file and bitmap drops all reach the DragDrop handlers.
        e.Effect = DragDropEffects.All
    End Sub

    Private Sub pctImmagine_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles pctImmagine.DragOver
        e.Effect = DragDropEffects.All
    End Sub


    ''' <summary>
    ''' A second handler on the same drop event; for file drops it sets NomeImmagine from the first
    ''' file and marks the control as changed.
    ''' </summary>
    Private Sub pctCopertina_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles pctImmagine.DragDrop
        On Error Resume Next
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim files As String() = CType(e.Data.GetData(DataFormats.FileDrop), String())
            NomeImmagine = files(0)
            pModificato = True
        End If

    End Sub

    Private Sub pctCopertina_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles pctImmagine.DragOver
        e.Effect = DragDropEffects.All
    End Sub
    Private Sub pctCopertina_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles pctImmagine.DragEnter
        e.Effect = DragDropEffects.All
    End Sub

    Private Sub pctImmagine_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pctImmagine.MouseEnter
        ' The delete button appears only while the pointer is over the picture.
        btnEliminaCopertina.Visible = True
        btnEliminaCopertina.Focus()

    End Sub

    Private Sub pctImmagine_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pctImmagine.MouseLeave
        btnEliminaCopertina.Visible = False
    End Sub


    ''' <summary>
    ''' Starting with the placeholder makes GetImagebase64 return "" until an image is chosen.
    ''' </summary>
    Public Sub New()

        ' Chiamata richiesta da Progettazione componenti.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        pctImmagine.Image = pCopertina

    End Sub

    Private Sub btnEliminaCopertina_MouseDown(sender As Object, e As MouseEventArgs) Handles btnEliminaCopertina.MouseDown
        Elimina()
    End Sub

    ''' <summary>
    ''' Resets to the cover, clears the path and name and marks the control as changed; the
    ''' Immagine_Anteprima call raises CambiataImmagine.
    ''' </summary>
    Private Sub Elimina()
        On Error Resume Next
        pctImmagine.Tag = ""
        pctImmagine.Image = My.Resources.copertina
        Immagine_Anteprima("")
        pNomeImmagine = ""
        pModificato = True
    End Sub


    Private Sub pctImmagine_MouseUp(sender As Object, e As MouseEventArgs) Handles pctImmagine.MouseUp
        On Error Resume Next
        ' A mouse release strictly inside the delete button's bounds also clears the image.
        If e.X > btnEliminaCopertina.Left AndAlso e.X < (btnEliminaCopertina.Left + btnEliminaCopertina.Width) Then
            If e.Y > btnEliminaCopertina.Top AndAlso e.Y < (btnEliminaCopertina.Top + btnEliminaCopertina.Height) Then
                Elimina()
            End If
        End If
    End Sub

    Private Sub ctrImmagine_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged

    End Sub
End Class
End Namespace

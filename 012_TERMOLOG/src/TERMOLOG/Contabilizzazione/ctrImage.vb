Imports System.IO
Namespace TERMOLOG.Contabilizzazione
''' <summary>
''' Picture panel. The host moves the picture in and out as base64 text with ImmagineBase64, Mostra
''' and Registra, and listens to Modified for changes the user makes.
''' </summary>
Public Class ctrImage

    ''' <summary>
    ''' Evento che segnala che il contenuto è stato modificato indipendentemente 
    ''' da chi lo possiede
    ''' </summary>
    Public Event Modified()

    ''' <summary>
    ''' Imposta o ritorna la cartella predefinita del programma
    ''' in cui cercare per impostazione predefinita
    ''' </summary>
    Public Property CartellaImmagine() As String
        Get
            Return pCartellaImmagine
        End Get
        Set(ByVal value As String)
            pCartellaImmagine = value

        End Set
    End Property
    Dim pCartellaImmagine As String

    ''' <summary>
    ''' Imposta o ritorna il nome del file dell'immagine visualizzata
    ''' e ne carica l'anteprima sul controllo
    ''' </summary>
    Public Property NomeImmagine() As String
        Get
            Return pNomeImmagine
        End Get

        Set(ByVal value As String)

            pNomeImmagine = value
            ' Tag keeps the path exactly as given. The edit button opens it, and the chooser
            ' starts in its folder.
            Me.pctImmagine.Tag = value
            Me.Immagine_Anteprima(value)
        End Set
    End Property

    Dim pNomeImmagine As String
    Dim pImmagineBase64 As String

    ''' <summary>
    ''' Rappresenta l'immagine in base64 in forma di stringa di 
    ''' testo.
    ''' </summary>
    Public Property ImmagineBase64() As String
        Get
            Return pImmagineBase64
        End Get
        Set(ByVal value As String)
            pImmagineBase64 = value

        End Set
    End Property

    ''' <summary>
    ''' Decodifica una immagine da base64 e la carica sulla interfaccia
    ''' </summary>
    Public Sub Mostra()
        On Error Resume Next
        Immagine_AnteprimaFrom64()
    End Sub

    ''' <summary>
    ''' Ricodifica l'immagine attualmente presente sull'interfaccia in ImmagineBase64
    ''' </summary>
    Public Sub Registra()
        On Error Resume Next
        If Not Me.pctImmagine.Image Is Nothing Then
            Me.ImmagineBase64 = Strumenti.Immagini.EncodeImage(Me.pctImmagine.Image)
        Else
            Me.ImmagineBase64 = ""
        End If
    End Sub

    ''' <summary>
    ''' Chiede all'utente un file immagine e ne carica l'anteprima
    ''' </summary>
    Private Sub Immagine_Chiedi()
        On Error Resume Next
        Dim PercorsoPartenza As String = ""
        If Me.pctImmagine.Tag <> "" Then PercorsoPartenza = Path.GetDirectoryName(Me.pctImmagine.Tag)
        Dim posso As String = Strumenti.Programma.ChiediFileImmagine(PercorsoPartenza, True)
        If posso <> "" Then
            Me.pctImmagine.Tag = posso
            Me.Immagine_Anteprima(posso)

            ' This runs after Immagine_Anteprima, so NomeImmagine ends as the chosen file even
            ' when the preview step had stored a generated drawing preview.
            Me.pNomeImmagine = posso
            'Immagine modificata
            RaiseEvent Modified()
        End If

    End Sub

    ''' <summary>
    ''' Carica una immagine di anteprima sul controllo 
    ''' </summary>
    Private Sub Immagine_Anteprima(ByVal nome As String)
        On Error Resume Next
        Me.pctImmagine.Image = Nothing
        Me.pctImmagine.SizeMode = PictureBoxSizeMode.Zoom 'Permette di controllare che in ogni caso l'immagine si adatti alle dimensioni della picture
        If File.Exists(nome) Then
            If (nome.ToLower.EndsWith(".dxf")) Or (nome.ToLower.EndsWith(".dwg")) Then
                ' The drawing preview is rendered at the box's current Width and Height.
                Dim nome_temporaneo = Strumenti.Immagini.AnteprimaDXFDWG(Me.pctImmagine.Width, Me.pctImmagine.Height, nome)
                '1 carico immagine
                Me.pctImmagine.Image = Strumenti.Immagini.CaricaImmagine(nome_temporaneo)
                ' For a drawing, pNomeImmagine becomes the preview file from AnteprimaDXFDWG,
                ' while pctImmagine.Tag keeps the drawing's own path.
                Me.pNomeImmagine = nome_temporaneo
            Else
                '1 carico immagine
                Me.pctImmagine.Image = Strumenti.Immagini.CaricaImmagine(nome)
                Me.pNomeImmagine = nome
            End If
        Else
            'Ripristino l'immagine originale
            Me.pctImmagine.Image = My.Resources.sel_img
        End If
    End Sub

    Private Sub Immagine_AnteprimaFrom64()
        On Error Resume Next
        ' Nothing also equals "" in a VB string comparison, so an unset value shows the sel_img
        ' placeholder too.
        If Me.ImmagineBase64 = "" Then
            Me.pctImmagine.Image = My.Resources.sel_img
        Else
            Dim temp_img As Image = Strumenti.Immagini.DecodeImage(Me.ImmagineBase64)
            ' If DecodeImage throws, Resume Next skips that line and leaves temp_img as Nothing,
            ' so the box is cleared rather than keeping the old picture.
            Me.pctImmagine.Image = temp_img

        End If

    End Sub

    Private Sub btnModifica_Copertina_Click(sender As Object, e As EventArgs) Handles btnModifica_Copertina.Click
        On Error Resume Next
        ' Opens the file with its associated program. Modified is raised as soon as the program
        ' starts, without waiting for the edit to finish.
        If System.IO.File.Exists(pctImmagine.Tag) Then
            Process.Start(pctImmagine.Tag)
            'Immagine modificata
            RaiseEvent Modified()
        Else
            MsgBox("Il file richiesto non esiste", MsgBoxStyle.Exclamation, "Attenzione")
        End If
    End Sub


    Private Sub btnEliminaCopertina_Click(sender As Object, e As EventArgs) Handles btnEliminaCopertina.Click
        On Error Resume Next
        Me.pctImmagine.Tag = ""
        Me.pctImmagine.Image = Nothing
        ' An empty name fails File.Exists, so the panel falls back to the sel_img placeholder
        ' rather than staying blank.
        Me.Immagine_Anteprima("")
        Me.pNomeImmagine = ""
        'Immagine modificata
        RaiseEvent Modified()
    End Sub


    ''' <summary>
    ''' Clicking the picture itself opens the chooser, the same as the new button.
    ''' </summary>
    Private Sub btnNuova_copertina_Click(sender As Object, e As EventArgs) Handles btnNuova_copertina.Click, pctImmagine.Click
        Me.Immagine_Chiedi()
    End Sub

    ''' <summary>
    ''' Gestisce il rilascio di una immagine all'interno del contesto
    ''' </summary>
    Private Sub pctImmagine_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles pctImmagine.DragDrop
        On Error Resume Next
        If e.Data.GetDataPresent(DataFormats.Text) = True Then
            Dim posto As String = e.Data.GetData(DataFormats.Text)
            If posto <> "" Then
                If posto.ToLower.Contains("http://") Then
                    Global.My.Computer.Network.DownloadFile(posto, Path.Combine(Me.CartellaImmagine, Path.GetFileName(posto)))
                Else
                    MsgBox("Rilasci qui un'immagine", MsgBoxStyle.Information, "Attenzione")
                End If
            End If
        ElseIf e.Data.GetDataPresent(DataFormats.FileDrop) = True Then
            Dim posti As String() = e.Data.GetData(DataFormats.FileDrop)
            ' Only the first of several dropped files is previewed.
            Me.Immagine_Anteprima(posti(0))
        ElseIf e.Data.GetDataPresent(DataFormats.Dib) = True Then
            Dim datagen As System.Object = e.Data.GetData(DataFormats.Dib)
            Dim stream As System.IO.MemoryStream = CType(datagen, System.IO.MemoryStream)
            If stream IsNot Nothing Then
                Dim rawBytes() As Byte = stream.ToArray()
                ' The size is counted in bytes because SizeOf(Byte) is 1. A 40,000-byte DIB gets a
                ' 40,000-byte buffer.
                Dim hBitmap = System.Runtime.InteropServices.Marshal.AllocCoTaskMem(System.Runtime.InteropServices.Marshal.SizeOf(rawBytes(0)) * rawBytes.Length)
                System.Runtime.InteropServices.Marshal.Copy(rawBytes, 0, hBitmap, rawBytes.Length)

                Dim dib As New Archivi.dib()
                Me.pctImmagine.Image = dib.WithHBitmap(hBitmap)

                System.Runtime.InteropServices.Marshal.FreeCoTaskMem(hBitmap)
            End If


        End If
    End Sub

    Private Sub pctImmagine_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles pctImmagine.DragEnter
        ' Every drag is accepted here. Unsupported data is handled in DragDrop.
        e.Effect = DragDropEffects.All
    End Sub

    Private Sub pctImmagine_DragOver(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles pctImmagine.DragOver
        e.Effect = DragDropEffects.All

    End Sub

    ''' <summary>
    ''' Disegna su ogni immagine un piccolo rettangolo che rende l'intera immagine ben definita.
    ''' Il problema nasce dal fatto che in realtà per poter funzionare la picture deve essere non invisibile
    ''' su un colore bianco.
    ''' </summary>
    Private Sub pctImmagine_Paint(sender As Object, e As PaintEventArgs) Handles pctImmagine.Paint
        On Error Resume Next
        ' Starting at y = -1 puts the top edge outside the visible area, so only the left, right
        ' and bottom edges show. On a 100×80 area the rectangle runs from (0,-1) to (99,78).
        e.Graphics.DrawRectangle(Pens.Silver, 0, -1, pctImmagine.ClientSize.Width - 1, pctImmagine.ClientSize.Height - 1)

    End Sub

    ''' <summary>
    ''' Costruttore del controllo grafico
    ''' </summary>
    Public Sub New()
        On Error Resume Next
        InitializeComponent()

        Me.ToolStrip1.Renderer = New Strumenti.MyRendererToolbarPiatta

        'Carica Immagine di riadattamento
        Me.pctImmagine.Image = My.Resources.sel_img

    End Sub

End Class

End Namespace

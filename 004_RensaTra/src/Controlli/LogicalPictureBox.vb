' Holds one image in three forms kept in step (an Image, a file path and a byte array) and shows
' it zoomed in the inner PictureBox, falling back to a default image when empty. Every public
' setter goes to an overload of SetImmagine, which either fills all three fields or calls Clear.
' The toolbar buttons choose a file, open the current image in the program the shell associates
' with it and reload it, or empty the control, and each action raises ImageChanged. Extra buttons
' added with AddBottone are reported by name through CustomItemClick. Clicking the picture acts as
' the select button and double-clicking acts as the edit button.
Imports System.ComponentModel
Imports System.Drawing.Imaging
Imports System.IO
Imports RensaTra.HelperImmagini
Imports RensaTra.clRenderer
Namespace Controlli
Public Class LogicalPictureBox

    Public Sub New()

        InitializeComponent()

        ' Imposta le icone dei bottoni
        btnImmagine_Seleziona.Image = Me.ImageList.Images(0)
        btnImmagine_Modifica.Image = Me.ImageList.Images(1)
        btnImmagine_Elimina.Image = Me.ImageList.Images(2)

        ' Imposta il renderer dello ToolStrip interno
        ToolStrip.Renderer = New MyRendererToolbarPiatta

    End Sub

    ''' <summary>
    ''' Only shown in the PictureBox, never copied into _immagine, so Immagine returns Nothing while
    ''' the default is visible.
    ''' </summary>
    Private _default As Image = Nothing
    Private _immagine As Image = Nothing
    ''' <summary>
    ''' Empty when the image came from an Image or a byte array rather than from a file.
    ''' </summary>
    Private _pathImmagine As String = ""
    Private _byteImmagine As Byte()

    Public Event ImageChanged As EventHandler
    Public Event CustomItemClick(ItemName As String)

    <Description("Imposta l'immagine da visualizzare quando il controllo è vuoto."), Category("Aspetto"), Browsable(True)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property ImmagineDefault() As Image
        Get
            Return _default
        End Get
        Set(value As Image)
            _default = value
            ' The default is repainted only when no real image is loaded, so changing it never
            ' hides a loaded image.
            If _immagine Is Nothing Then Clear()
        End Set
    End Property

    <Description("Imposta l'immagine visualizzata nel controllo."), Category("Aspetto"), Browsable(True)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property Immagine() As Image
        Get
            Return _immagine
        End Get
        Set(value As Image)
            SetImmagine(value)
        End Set
    End Property

    <Description("Percorso completo dell'immagine visualizzata nel controllo."), Category("Aspetto"), Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property PathImmagine() As String
        Get
            Return _pathImmagine
        End Get
        Set(value As String)
            SetImmagine(value)
        End Set
    End Property

    <Description("Array di byte che rappresenta l'immagine visualizzata nel controllo."), Category("Aspetto"), Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property ByteImmagine() As Byte()
        Get
            Return _byteImmagine
        End Get
        Set(value() As Byte)
            SetImmagine(value)
        End Set
    End Property

    Private Sub btnImmagine_Seleziona_Click(sender As Object, e As EventArgs) Handles btnImmagine_Seleziona.Click

        Try

            Dim Immagine As String = HelperImmagini.ChiediFileImmagine("", False)

            ' Whatever string comes back is passed on. An empty or nonexistent path clears the
            ' control, and ImageChanged is still raised in that case.
            SetImmagine(Immagine)

            RaiseEvent ImageChanged(Me, EventArgs.Empty)

        Catch ex As Exception
            ' On any exception the control is emptied, but ImageChanged is not raised because the
            ' RaiseEvent line is skipped.
            Trace.WriteLine($"[{Date.Now}] Errore non gestito durante la selezione dell'immagine di LogicalPictureBox: {ex.Message}")
            Clear()
        End Try

    End Sub

    Private Sub btnImmagine_Modifica_Click(sender As Object, e As EventArgs) Handles btnImmagine_Modifica.Click

        If _immagine Is Nothing Then

            MsgBox(My.Resources.Nessuna_immagine_da_modificare0, MsgBoxStyle.Information, My.Resources.Attenzione0)

        Else

            Try

                ' An image set from an Image or bytes has no file, so it is written as JPEG to a
                ' fixed name in Pictures. From then on that path is the control's path, and later
                ' edits overwrite the same file.
                If String.IsNullOrEmpty(_pathImmagine) Then
                    _pathImmagine = Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyPictures, "LogicalTempImage.jpeg")
                    _immagine.Save(_pathImmagine, ImageFormat.Jpeg)
                End If

                ' The UI thread blocks until the editor process exits, when a new one is started,
                ' then the saved file is reloaded.
                Dim Prg As Process = Process.Start(_pathImmagine)
                If Prg IsNot Nothing Then Prg.WaitForExit()

                ' Reloading from disk picks up whatever the external program saved. If the file is
                ' gone, SetImmagine clears the control.
                SetImmagine(_pathImmagine)

                'Scateno l'evento ImageChanged
                RaiseEvent ImageChanged(Me, EventArgs.Empty)

            Catch ex As Exception
                Trace.WriteLine($"[{Date.Now}] Errore non gestito durante la modifica dell'immagine di LogicalPictureBox: {ex.Message}")
            End Try

        End If

    End Sub

    Private Sub btnImmagine_Elimina_Click(sender As Object, e As EventArgs) Handles btnImmagine_Elimina.Click

        Clear()

        'Scateno l'evento ImageChanged
        RaiseEvent ImageChanged(Me, EventArgs.Empty)

    End Sub

    Private Sub PictureBox_Click(sender As Object, e As EventArgs) Handles PictureBox.Click
        ' Routing through the buttons keeps the behaviour and the raised events in one place.
        btnImmagine_Seleziona.PerformClick()
    End Sub

    Private Sub PictureBox_DoubleClick(sender As Object, e As EventArgs) Handles PictureBox.DoubleClick
        btnImmagine_Modifica.PerformClick()
    End Sub

    Private Sub ToolStrip_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip.ItemClicked

        'Non scateno l'evento per gli eventi già gestiti
        If e.ClickedItem Is btnImmagine_Seleziona OrElse
                e.ClickedItem Is btnImmagine_Modifica OrElse
                e.ClickedItem Is btnImmagine_Elimina Then Exit Sub

        ' Only buttons added with AddBottone reach here, so callers tell them apart by the btnName
        ' they passed.
        RaiseEvent CustomItemClick(e.ClickedItem.Name)

    End Sub

    Public Sub AddBottone(btnName As String, btnImage As Image, Optional btnTip As String = "")

        ' Any failing step is skipped silently, so the caller gets no error even if the button
        ' ends up half configured or is not added.
        On Error Resume Next

        Dim Bottone As New ToolStripButton()

        Bottone.Name = btnName
        Bottone.Image = btnImage
        Bottone.DisplayStyle = ToolStripItemDisplayStyle.Image
        ' With AutoToolTip off, the tooltip shows btnTip and not the item's text.
        Bottone.AutoToolTip = False
        Bottone.ToolTipText = btnTip

        ToolStrip.Items.Add(Bottone)

    End Sub

    Private Sub SetImmagine(image As Image)

        If image Is Nothing Then

            Clear()

        Else

            ' The image did not come from a file, so any earlier path is dropped, and the bytes
            ' are rebuilt from the image by ToByte.
            _pathImmagine = ""
            _immagine = image
            _byteImmagine = ToByte(image)
            PictureBox.SizeMode = PictureBoxSizeMode.Zoom
            PictureBox.Image = _immagine

        End If

    End Sub

    Private Sub SetImmagine(path As String)

        ' A path to a file that does not exist is treated like an empty one and clears the
        ' control.
        If String.IsNullOrEmpty(path) OrElse Not IO.File.Exists(path) Then

            Clear()

        Else

            _pathImmagine = path
            _immagine = CaricaImmagine(path)
            _byteImmagine = ToByte(path)
            PictureBox.SizeMode = PictureBoxSizeMode.Zoom
            PictureBox.Image = _immagine

        End If

    End Sub

    Private Sub SetImmagine(arrayByte() As Byte)

        If arrayByte Is Nothing Then

            Clear()

        Else

            _pathImmagine = ""
            ' The caller's array itself is stored, so later changes to it by the caller show
            ' through ByteImmagine.
            _byteImmagine = arrayByte
            _immagine = CaricaImmagine(arrayByte)
            PictureBox.SizeMode = PictureBoxSizeMode.Zoom
            PictureBox.Image = _immagine

        End If

    End Sub

    ''' <summary>
    ''' Resets all three fields together so they never describe different images.
    ''' </summary>
    Private Sub Clear()

        _immagine = Nothing
        _pathImmagine = ""
        _byteImmagine = Nothing

        If _default Is Nothing Then
            PictureBox.Image = Nothing
        Else
            PictureBox.SizeMode = PictureBoxSizeMode.Zoom
            PictureBox.Image = _default
        End If

    End Sub

    Private Sub PictureBox_Paint(sender As Object, e As PaintEventArgs) Handles PictureBox.Paint
        ' Width - 1 and Height - 1 are used because DrawRectangle covers one pixel beyond its
        ' size, so this keeps the silver border inside the control.
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, PictureBox.Width - 1, PictureBox.Height - 1)
    End Sub

End Class
End Namespace

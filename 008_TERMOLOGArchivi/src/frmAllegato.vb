' Edits one attachment record in a dialog: category, description, notes and an image whose file
' path is kept in PictureBox1.Tag, where an empty Tag means no image. The constructor may preload
' an image path and a category, and then Load copies any Allegato already assigned into the
' controls, overriding those values. Picking an image copies the file under FolderTemp and points
' Tag at the copy. OK writes the controls back into Allegato, creating one if needed, and closes
' with DialogResult.OK, while Cancel leaves Allegato untouched.
Imports TERMOLOG.Archivi.Allegati
Imports TERMOLOG.Strumenti

Public Class frmAllegato
    Public Property FolderTemp As String
    Public Property Allegato As clAllegato
    ''' <summary>
    ''' Path of the latest image copy made by Immagine_Chiedi; only this file is deleted when
    ''' another image replaces it, so images passed in from outside are never removed here.
    ''' </summary>
    Private mCopiaImmagine As String = ""

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        ' Errors are ignored, so the dialog still closes with OK even if saving a field fails.
        On Error Resume Next
        Registra()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        Immagine_Chiedi()
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Immagine_Elimina()
    End Sub

    Private Sub PictureBox1_Paint(sender As Object, e As PaintEventArgs) Handles PictureBox1.Paint
        On Error Resume Next
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, PictureBox1.Width - 1, PictureBox1.Height - 1)
        ' With no image path set, a centered hint is drawn over the box, including over the
        ' placeholder image set by Immagine_Elimina.
        If (PictureBox1.Tag = "") Then
            Dim sf As New StringFormat
            sf.Alignment = StringAlignment.Center
            sf.LineAlignment = StringAlignment.Center
            e.Graphics.DrawString(My.Resources.Clicca_per_aggiungere_un_immag, Me.Font, Brushes.Silver, PictureBox1.Width / 2, PictureBox1.Height / 2, sf)
        End If
    End Sub

    Private Sub Mostra()
        If (Allegato Is Nothing) Then Exit Sub
        With Allegato
            txtCategoria.Text = .Categoria
            txtDescrizione.Text = .Descrizione
            PictureBox1.Tag = .Immagine
            txtNote.Text = .Note
            Immagine_Mostra()
        End With
    End Sub

    Private Sub Registra()
        On Error Resume Next
        ' Every field is overwritten from the controls on each save, so an edited record also gets
        ' a new Data and Autore.
        If (Allegato Is Nothing) Then Allegato = New clAllegato
        With Allegato
            .Autore = Abilitazione.CodiceCliente()
            .Categoria = txtCategoria.Text
            .Data = Now
            .Descrizione = txtDescrizione.Text
            ' Tag may hold a copy under FolderTemp, a path from the constructor or from Allegato,
            ' or an empty string after removal.
            .Immagine = PictureBox1.Tag
            .Note = txtNote.Text
        End With
    End Sub

    Private Sub frmAllegato_Load(sender As Object, e As EventArgs) Handles Me.Load
        Call Mostra()
    End Sub

    Private Sub frmAllegato_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        On Error Resume Next
        ' The category may already be filled by the constructor or by Mostra; focus then moves
        ' straight to the description.
        If (txtCategoria.Text <> "") Then
            txtDescrizione.Focus()
        Else
            txtCategoria.Focus()
        End If
    End Sub

    Private Sub Immagine_Chiedi()
        On Error Resume Next

        Dim filePath As String = Programma.ChiediFileImmagine("", False)
        If (filePath <> "") Then
            ' Deletes the file currently in Tag before copying the new one, only if it is a
            ' copy made earlier by this form.
            If (mCopiaImmagine <> "") AndAlso (PictureBox1.Tag = mCopiaImmagine) AndAlso (IO.File.Exists(mCopiaImmagine)) Then IO.File.Delete(mCopiaImmagine)
            ' The copy goes to FolderTemp\Allegati under its own file name, e.g. C:\Tmp and
            ' D:\foto\a.jpg give C:\Tmp\Allegati\a.jpg; a name already taken there gets a unique
            ' suffix, a_<id>.jpg. The Allegati subfolder is not created here.
            Dim fo As String = IO.Path.Combine(FolderTemp, "Allegati\" & IO.Path.GetFileName(filePath))
            If IO.File.Exists(fo) Then fo = IO.Path.Combine(FolderTemp, "Allegati\" & IO.Path.GetFileNameWithoutExtension(filePath) & "_" & Guid.NewGuid().ToString("N") & IO.Path.GetExtension(filePath))
            FileCopy(filePath, fo)
            mCopiaImmagine = fo
            PictureBox1.Image = Immagini.CaricaImmagine(fo)
            PictureBox1.Tag = fo
        End If
    End Sub

    Private Sub Immagine_Elimina()
        On Error Resume Next
        PictureBox1.Image = My.Resources.copertina
        PictureBox1.Tag = ""
    End Sub

    Private Sub Immagine_Mostra()
        On Error Resume Next
        ' The image is cleared first, so a missing or empty path leaves the box without the
        ' previous image.
        PictureBox1.Image = Nothing
        Dim filePath As String = PictureBox1.Tag
        If (filePath = "") OrElse (Not IO.File.Exists(filePath)) Then Return
        PictureBox1.Image = Immagini.CaricaImmagine(filePath)
    End Sub

    Public Sub New(cartellaTemp As String, Optional Immagine As String = "", Optional Categoria As String = "")
        ' Chiamata richiesta da Progettazione Windows Form
        InitializeComponent()
        FolderTemp = cartellaTemp
        If (Immagine <> "") AndAlso (IO.File.Exists(Immagine)) Then
            PictureBox1.Tag = Immagine
            PictureBox1.Image = Immagini.CaricaImmagine(Immagine)
        End If

        txtCategoria.Items.Add("Immagine da rilievo fotografico")
        txtCategoria.Items.Add("Immagine da termocamera")
        txtCategoria.Items.Add("Scansione documento")

        ' The category is added to the list even if it matches one of the three presets, so that
        ' entry then appears twice.
        If (Categoria <> "") Then
            txtCategoria.Items.Add(Categoria)
            txtCategoria.Text = Categoria
        End If
    End Sub

    Private Sub CollapsibleSplitContainer1_SplitterMoved(sender As Object, e As SplitterEventArgs)

    End Sub
End Class

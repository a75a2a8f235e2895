' User control that pulls the images out of a PDF, either the whole document or one page, on a
' background worker and shows them as clickable thumbnails. new_load starts EstraiImmagini, which
' hides the panel, shows a spinner and runs the worker. When the worker completes, MostraImmagini
' builds one button per image through creaPulsante. Every button keeps its full-size image in Tag
' and shows a square thumbnail of side SizeSelezionata, which the zoom buttons change. A click
' saves that image as PNG into the folder passed to new_load, then raises selezionataImg.
Imports System.ComponentModel
Imports System.IO
Public Class ctrImmaginiPDF
    ''' <summary>
    ''' Side of the square thumbnails in pixels, moved by SIZE_STEP, for example 150 to 200 on zoom
    ''' in or 150 to 100 on zoom out.
    ''' </summary>
    Dim SizeSelezionata As Integer = 150

    Const SIZE_STEP As Integer = 50
    Const SIZE_MIN As Integer = 100
    ''' <summary>
    ''' Read again on every zoom, so a 400x300 panel gives 300, and resizing the panel moves the
    ''' limit.
    ''' </summary>
    Private ReadOnly Property SIZE_MAX As Integer
        Get
            Return Math.Min(Me.ItemPanelImmagini.Height, Me.ItemPanelImmagini.Width)
        End Get
    End Property
    Private pFoldertemp As String

    Private listaImmagini As List(Of Image)
    ''' <summary>
    ''' Path of the PNG saved for the last clicked image. It is empty until a save succeeds, and the
    ''' host reads it after selezionataImg.
    ''' </summary>
    Public immagineSelezionata As String

    Private WithEvents WorkerImportazione As BackgroundWorker
    Private Class WorkerArgs
        Public NomeFilePDF As String
        Public NumPagina As Integer
    End Class

    Private Sub InitForm()
        On Error Resume Next
        Me.ProgressImporta.Size = New System.Drawing.Size(200, 200)
        Me.ProgressImporta.ProgressColor = CostantiColori.VERDE_BRILLANTE
        Me.ProgressImporta.ProgressBarType = DevComponents.DotNetBar.eCircularProgressType.Donut

        Me.ProgressImporta.AnimationSpeed = 80
        Me.ProgressImporta.Value = SIZE_MIN
        Me.ProgressImporta.IsRunning = False
        Me.tblImporta.UseWaitCursor = True

        Me.tblImporta.Visible = False

    End Sub

    Public Sub new_load(nomeFilePDF As String, folderTemp As String, numPagina As Integer)
        On Error Resume Next
        Me.Refresh()

        pFoldertemp = folderTemp

        immagineSelezionata = ""
        EstraiImmagini(nomeFilePDF, numPagina)
    End Sub
    Public Sub new_load(nomeFilePDF As String, folderTemp As String)
        On Error Resume Next
        ' -1 means every page, because DoWork passes the page number only when it is 0 or more.
        new_load(nomeFilePDF, folderTemp, -1)
    End Sub

    Private Sub EstraiImmagini(nomeFilePDF As String, numPagina As Integer)
        On Error Resume Next

        If WorkerImportazione Is Nothing Then
            WorkerImportazione = New BackgroundWorker
            WorkerImportazione.WorkerSupportsCancellation = True
        End If
        ' Because the field is WithEvents, assigning a new worker moves the handlers off the busy
        ' one, so the cancelled run's completion never reaches this control.
        If WorkerImportazione.IsBusy Then
            WorkerImportazione.CancelAsync()
            WorkerImportazione = New BackgroundWorker
            WorkerImportazione.WorkerSupportsCancellation = True
        End If

        ' These stay in the loading state until RunWorkerCompleted switches them back.
        Me.PanelImmagini.Visible = False
        Me.tblImporta.Visible = True
        Me.ProgressImporta.IsRunning = True
        RaiseEvent CaricamentoIniziato(Me, EventArgs.Empty)
        Dim args = New WorkerArgs With {.NomeFilePDF = nomeFilePDF, .NumPagina = numPagina}
        WorkerImportazione.RunWorkerAsync(args)
    End Sub
    Private Sub MostraImmagini()
        On Error Resume Next

        Me.ItemPanelImmagini.SuspendLayout()
        ' Frees the full-size images kept in Tag by the previous load before their buttons are
        ' removed.
        For Each bi As DevComponents.DotNetBar.ButtonItem In Me.ItemPanelImmagini.Items
            If TypeOf bi.Tag Is Image Then CType(bi.Tag, Image).Dispose()
        Next
        Me.ItemPanelImmagini.Items.Clear()

        If listaImmagini IsNot Nothing AndAlso listaImmagini.Count > 0 Then
            Dim cont As Integer = 0

            For Each img As Image In listaImmagini
                Me.ItemPanelImmagini.Items.Add(creaPulsante("but_" & cont.ToString, img))
                cont += 1
            Next
        End If

        Me.ItemPanelImmagini.ResumeLayout()
        Me.ItemPanelImmagini.Refresh()
        RaiseEvent CaricamentoCompletato(Me, EventArgs.Empty)
    End Sub
    Private Function creaPulsante(nomeBottone As String, immagineBottone As Image) As DevComponents.DotNetBar.ButtonItem
        On Error Resume Next

        Dim bi As New DevComponents.DotNetBar.ButtonItem
        bi.Name = "but_" & nomeBottone

        bi.AutoDisposeImages = True 'lo dispose dell'immagine lo fa devcomponents - in questo modo ridimensiono l'immagine
        bi.Image = CreaThumb(immagineBottone)
        ' The full-size image in Tag is what zoom rebuilds thumbnails from and what a click saves.
        bi.Tag = immagineBottone
        bi.Text = String.Empty

        bi.AutoCheckOnClick = False
        bi.Cursor = Cursors.Hand

        AddHandler bi.Click, AddressOf bottoneCliccato
        Return bi

    End Function

    Private Sub RidimensionaImmagini()
        On Error Resume Next

        If Me.ItemPanelImmagini.Items.Count = 0 Then Exit Sub
        Cursor = Cursors.WaitCursor
        Me.ItemPanelImmagini.SuspendLayout()

        For Each bi As DevComponents.DotNetBar.ButtonItem In Me.ItemPanelImmagini.Items
            bi.Image = CreaThumb(bi.Tag)
        Next

        Me.ItemPanelImmagini.ResumeLayout()
        Me.ItemPanelImmagini.Refresh()
        Cursor = Cursors.Default
    End Sub
    Private Function CreaThumb(immagineBottone As Image) As Image
        ' A clone is passed, so the image kept in Tag is never the object handed to
        ' CaricaImmagineThumb.
        Return Immagini.CaricaImmagineThumb(immagineBottone.Clone, New Rectangle(0, 0, SizeSelezionata, SizeSelezionata))
    End Function

    Private Sub Zoom(avanti As Boolean)
        On Error Resume Next
        If avanti Then
            ' The test comes before the step, so with SIZE_MAX at 320 the size goes from 300 to
            ' 350.
            If SizeSelezionata < SIZE_MAX Then
                SizeSelezionata += SIZE_STEP
                RidimensionaImmagini()
            End If
        Else
            If SizeSelezionata > SIZE_MIN Then
                SizeSelezionata -= SIZE_STEP
                RidimensionaImmagini()

            End If
        End If

        ' Recomputed on every call, so the buttons also follow a change in panel size.
        Me.btnZoomPiu.Enabled = (SizeSelezionata < SIZE_MAX)
        Me.btnZoomMeno.Enabled = (SizeSelezionata > SIZE_MIN)
    End Sub

    Private Sub salvaImmagine(img As Image, nomeFile As String)
        On Error Resume Next

        ' Cleared first, so a failed save leaves no path from an earlier click.
        immagineSelezionata = ""
        img.Save(nomeFile, Imaging.ImageFormat.Png)
        ' The path is published only if the save succeeded and the file is really on disk.
        If Err.Number = 0 AndAlso File.Exists(nomeFile) Then immagineSelezionata = nomeFile
    End Sub

    Public Event CaricamentoIniziato As EventHandler
    Public Event CaricamentoCompletato As EventHandler
    Public Event selezionataImg()

    Private Sub bottoneCliccato(sender As Object, e As EventArgs)
        On Error Resume Next

        ' Every click overwrites the same ExtPDFImg.png in the temp folder given to new_load.
        salvaImmagine(CType(sender, DevComponents.DotNetBar.ButtonItem).Tag, Path.Combine(pFoldertemp, "ExtPDFImg.png"))
        If immagineSelezionata <> "" Then RaiseEvent selezionataImg()
    End Sub

    Private Sub btnZoomPiu_Click(sender As Object, e As EventArgs) Handles btnZoomPiu.Click
        Zoom(True)
    End Sub

    Private Sub btnZoomMeno_Click(sender As Object, e As EventArgs) Handles btnZoomMeno.Click
        Zoom(False)
    End Sub

    ''' <summary>
    ''' Runs off the UI thread and touches no controls; the image list goes back through e.Result.
    ''' </summary>
    Private Sub WorkerImportazione_DoWork(sender As Object, e As DoWorkEventArgs) Handles WorkerImportazione.DoWork
        On Error Resume Next

        Dim arg As WorkerArgs = CType(e.Argument, WorkerArgs)
        If arg.NumPagina >= 0 Then
            e.Result = pdf.EstraiImmaginiToImageList(arg.NomeFilePDF, arg.NumPagina)
        Else
            e.Result = pdf.EstraiImmaginiToImageList(arg.NomeFilePDF)
        End If

    End Sub

    Private Sub WorkerImportazione_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles WorkerImportazione.RunWorkerCompleted
        On Error Resume Next

        If e.Cancelled Then Exit Sub

        ' The Object result is converted to the image list here; after an error in DoWork it is
        ' Nothing, and the panel is left empty.
        listaImmagini = e.Result
        MostraImmagini()
        Me.ProgressImporta.IsRunning = False
        Me.tblImporta.Visible = False
        Me.PanelImmagini.Visible = True

    End Sub


    Public Sub New()


        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        ' Must follow InitializeComponent, because it sets up controls that the designer code
        ' creates.
        InitForm()

    End Sub
End Class

' Prints and exports the thermal-bridge drawing held in ViewportLayout1 and the global ilPonte.
' Vector printing is a two-step hand-off: StampaSuStampante sets pStampaVettore and starts a
' hidden-lines job, the WorkCompleted handler calls Print to open a preview, and PrintPage draws
' the bridge name and notes before branching to PrintPageVector or PrintPageRaster on that flag.
' The DXF/DWG, EMF and XLS exports each open a save dialog only when no file name is passed in,
' then write the polygons and points of ilPonte or the viewport itself. salvaImg saves the
' viewport as a numbered PNG in the temp attachments folder and records it in Allegati.xml.
Imports BRALEREX
Imports devDept.Eyeshot

Imports System.Drawing
Imports System.Drawing.Printing
Imports WW

Partial Public Class ctrCalcolo
    Inherits System.Windows.Forms.UserControl

    Public Delegate Sub AnalizzaEventHandler()
    Public Delegate Sub CalcoloTerminatoEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub CambiataVisualizzazioneEventHandler(ByVal quale As ctrCalcolo.E_COSA_VISUALIZZO)
    Public Delegate Sub MostraErroriEventHandler()

    '--------------------------------------------------------------------------------------------------------------------------------------
    'Stampa
    '--------------------------------------------------------------------------------------------------------------------------------------


    ''' <summary>
    ''' STAMPA SU STAMPANTE VETTORIALE
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub StampaSuStampante()
        ' With On Error Resume Next, a failure in any step here is skipped and execution goes on
        ' with the next line, so no error reaches the caller.
        On Error Resume Next

        ' Three black, one-unit pens with round caps and dashes, passed to the hidden-lines
        ' settings for silhouettes, edges and wires.
        PenSilho = New Pen(Color.Black, 1)
        PenEdge = New Pen(Color.Black, 1)
        PenWire = New Pen(Color.Black, 1)
        PenEdge.SetLineCap(System.Drawing.Drawing2D.LineCap.Round, System.Drawing.Drawing2D.LineCap.Round, System.Drawing.Drawing2D.DashCap.Round)
        PenSilho.SetLineCap(System.Drawing.Drawing2D.LineCap.Round, System.Drawing.Drawing2D.LineCap.Round, System.Drawing.Drawing2D.DashCap.Round)
        PenWire.SetLineCap(System.Drawing.Drawing2D.LineCap.Round, System.Drawing.Drawing2D.LineCap.Round, System.Drawing.Drawing2D.DashCap.Round)
        ' Set before StartWork so that the PrintPage calls fired by the later preview take the
        ' vector branch; Print clears it once the preview closes.
        pStampaVettore = True
        ' Kept in the hdlView1 field because PrintPageVector later sets its PrintRect and calls
        ' its Print on each page.
        hdlView1 = New MyHiddenLinesViewPrint(New HiddenLinesViewSettings(ViewportLayout1.Viewports(0), ViewportLayout1, 0.1, True, PenSilho, PenEdge, PenWire, False))
        ' The job runs through the viewport layout's work mechanism, and the WorkCompleted handler
        ' below opens the preview once it ends.
        ViewportLayout1.StartWork(hdlView1)

    End Sub

    ''' <summary>
    ''' Every completed work on ViewportLayout1 leads to the print preview here, whatever job it
    ''' was.
    ''' </summary>
    Private Sub ViewportLayout1_WorkCompleted(ByVal sender As Object, ByVal e As devDept.Eyeshot.WorkCompletedEventArgs) Handles ViewportLayout1.WorkCompleted

        Print()

    End Sub

    ''' <summary>
    ''' Showing the preview makes PrintDocument1 raise PrintPage, so the page content is drawn by
    ''' printDocument1_PrintPage while the dialog is open.
    ''' </summary>
    Sub Print()

        Dim ppd As New PrintPreviewDialog
        ppd.WindowState = FormWindowState.Maximized
        ppd.ShowIcon = False
        ppd.ShowInTaskbar = False
        ppd.Document = PrintDocument1
        ' With OriginAtMargins the graphics origin sits at the top-left margin corner, which is
        ' why PrintPage resets the X and Y of MarginBounds to 0.
        PrintDocument1.OriginAtMargins = True
        Try
            ppd.ShowDialog()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        ' The flag is cleared once the preview closes. Any later PrintPage on this document
        ' takes the raster path unless StampaSuStampante runs again.
        pStampaVettore = False
    End Sub

    ''' <summary>
    ''' Print a page
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub printDocument1_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs) Handles PrintDocument1.PrintPage

        ' Printable area in margin-relative coordinates: same size as MarginBounds, origin at 0,0.
        Dim printable As RectangleF = e.MarginBounds
        printable.X = 0
        printable.Y = 0

        '/////////////////////////////////////////////////////
        ' Il marginBound riporto il tetso Nome del ponte
        Dim sText As String = TERMOLOG.Archivi.Globale.ilPonte.Nome
        ' Title in 14 point of the control's font family, centred: with a printable width of 700
        ' and a text width of 200, x = 0 + 350 - 100 = 250.
        Dim fo As New Font(Me.Font.FontFamily, 14, FontStyle.Regular)
        Dim SizeText As SizeF = e.Graphics.MeasureString(sText, fo)

        Dim nextY = printable.Top
        e.Graphics.DrawString(sText, fo, Brushes.Blue, printable.Left + printable.Width / 2 - SizeText.Width / 2, nextY)

        ' Gap of 60 left below the notes before the drawing; the title gets a gap of 20.
        Dim VerticalOffset As Integer = 60
        nextY += SizeText.Height + 20

        '/////////////////////////////////////////////////////
        Dim sText2 As String = TERMOLOG.Archivi.Globale.ilPonte.Note
        Dim fo2 As New Font(Me.Font.FontFamily, 8, FontStyle.Regular)

        ' Measuring with the printable width as limit gives the height of the wrapped text, the
        ' same wrapping DrawString applies in its rectangle, so nextY lands below the last line of
        ' notes.
        SizeText = e.Graphics.MeasureString(sText2, fo2, CInt(printable.Width))
        e.Graphics.DrawString(sText2, fo2, Brushes.Black, New RectangleF(printable.X, nextY, printable.Width, printable.Height))
        ' Both fonts are disposed only after the measuring and drawing that use them.
        fo.Dispose()
        fo2.Dispose()

        '/////////////////////////////////////////////////////

        nextY += SizeText.Height + VerticalOffset

        ' This margin is taken twice from the image width and once from its height in both
        ' branches.
        Dim marginFromBorder As Integer = 5

        ' True only between StampaSuStampante and the end of Print; otherwise the page gets a
        ' bitmap of the viewport.
        If pStampaVettore = True Then
            PrintPageVector(sender, e, nextY, VerticalOffset, printable, marginFromBorder)
        Else
            PrintPageRaster(sender, e, nextY, VerticalOffset, printable, marginFromBorder)
        End If
    End Sub

    ''' <summary>
    ''' Stampa Vettoriale
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <param name="nextY"></param>
    ''' <param name="verticalOffset"></param>
    ''' <param name="printable"></param>
    ''' <param name="marginFromBorder"></param>
    Private Sub PrintPageVector(ByVal sender As Object, ByVal e As PrintPageEventArgs, ByRef nextY As Single, ByVal verticalOffset As Integer, ByVal printable As RectangleF, ByVal marginFromBorder As Integer)
        ' Height left below the header: printable height 1000, nextY 150 and margin 5 give 845.
        Dim ImageH = printable.Height - nextY - marginFromBorder
        '/////////////////////////////////////////////
        ' Definisco il riquadro dellìimmagine 
        hdlView1.PrintRect = New RectangleF(printable.Left, nextY, printable.Width - marginFromBorder * 2, ImageH)

        '/////////////////////////////////////////////
        ' Inseriscio la geometria

        hdlView1.LineWeightUnits = devDept.Geometry.lineWeightPrintingUnitsType.hundredthsOfMillimeter
        ' Draws the hidden-lines result computed by the StartWork job into e.Graphics inside
        ' PrintRect, with line weights read as hundredths of a millimetre.
        hdlView1.Print(e)

    End Sub

    ''' <summary>
    ''' Stampa rasterizzata
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <param name="nextY"></param>
    ''' <param name="verticalOffset"></param>
    ''' <param name="printable"></param>
    ''' <param name="marginFromBorder"></param>
    Private Sub PrintPageRaster(ByVal sender As Object, ByVal e As PrintPageEventArgs, ByRef nextY As Single, ByVal verticalOffset As Integer, ByVal printable As RectangleF, ByVal marginFromBorder As Integer)

        '/////////////////////////////////////////////
        ' determino la parte di immagine(rasterizzata)
        Dim ImageH = printable.Height - nextY - marginFromBorder
        ' Definisco il riquadro dellìimmagine 
        Dim _PrintRect = New RectangleF(printable.Left, nextY, printable.Width - marginFromBorder * 2, ImageH)

        ' Rendered at twice the print rectangle in pixels, e.g. 690 x 845 becomes 1380 x 1690;
        ' ScaleImageSizeToPrintRect then brings it back to the rectangle, so the page gets more
        ' pixels than its drawing area.
        Dim bm As Bitmap = ViewportLayout1.RenderToBitmap(New Size(CInt(_PrintRect.Width) * 2, CInt(_PrintRect.Height) * 2))
        ' fatto così si può scegliere qualità di stampa

        ' Does the bitmap need to be resized to fit the page?
        Dim imgSize As Size
        ' imgSize is filled through the ByRef parameter.
        ScaleImageSizeToPrintRect(_PrintRect, bm.Size, imgSize)

        ' Draw the bitmap on the page
        e.Graphics.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
        ' Centred in the rectangle: left + (rect width - image width) / 2, and the same for the
        ' top.
        e.Graphics.DrawImage(bm, CInt(_PrintRect.Left + (_PrintRect.Width - imgSize.Width) / 2), CInt(_PrintRect.Top + (_PrintRect.Height - imgSize.Height) / 2), imgSize.Width, imgSize.Height)
        bm.Dispose()

        ' Repaints the on-screen viewport once the page bitmap has been taken.
        ViewportLayout1.Refresh()
    End Sub

    ''' <summary>
    ''' Scala un'immagine all'area di stampa se troppo grande
    ''' </summary>
    ''' <param name="printRect">Area di stampa</param>
    ''' <param name="imageSize">Dimensione dell'immagine</param>
    ''' <param name="scaledSize">Dimensione scalata</param>
    Private Sub ScaleImageSizeToPrintRect(ByVal printRect As RectangleF, ByVal imageSize As Size, ByRef scaledSize As Size)

        'isotropic scaling
        Dim scaleX As Double = printRect.Width / imageSize.Width
        ' First scales to the rectangle's width, keeping the aspect ratio, so a smaller image is
        ' enlarged as well as a larger one reduced.
        Dim scaledWidth As Double = imageSize.Width * scaleX
        Dim scaledHeight As Double = imageSize.Height * scaleX
        'scale further if necessary
        If scaledHeight > printRect.Height Then
            ' Only when the width-fitted height is too tall: rect 690 x 845 and image 1000 x 2000
            ' give 690 x 1380, then scaleY = 845 / 1380 gives about 422 x 845; Fix truncates, so
            ' rounding never pushes past the rectangle.
            Dim scaleY As Double = printRect.Height / scaledHeight
            scaledWidth *= scaleY
            scaledHeight *= scaleY
        End If

        'set the scaled size
        scaledSize = New Size(CInt(Fix(scaledWidth)), CInt(Fix(scaledHeight)))

    End Sub

    '--------------------------------------------------------------------------------------------------------------------------------------
    'Esportazione su DXF
    '--------------------------------------------------------------------------------------------------------------------------------------

    Public Sub Esporta_DXF(ByVal filename As String)
        ' Errors are ignored until the write, where Err is cleared and checked so only write
        ' failures reach the user.
        On Error Resume Next

        Dim sfd As New SaveFileDialog


        With sfd
            .Title = My.Resources.Salva_il_ponte_termico_in_form
            .InitialDirectory = Strumenti.Programma.Folder_Progetti
            .Filter = My.Resources.DISEGNO_PONTE_TERMICO_dwg_dwg_
            .DefaultExt = ".dwg"
            .CheckPathExists = True
            .OverwritePrompt = True

            ' Without a passed name the dialog proposes the bridge name plus ".dwg".
            If filename <> "" Then
                .FileName = filename
            Else
                .FileName = TERMOLOG.Archivi.Globale.ilPonte.Nome & ".dwg"
            End If

            ' OrElse short-circuits: a passed file name skips the dialog and exports at once; with
            ' an empty name the export runs only if the user confirms the dialog.
            If filename <> "" OrElse .ShowDialog = DialogResult.OK Then

                ' Empty model at DXF version Dxf15, filled with layers, a text style and one
                ' polyline per polygon.
                Dim dxf As New WW.Cad.Model.DxfModel(WW.Cad.Model.DxfVersion.Dxf15)

                ' # layers
                For i As Integer = 0 To ViewportLayout1.Layers.Count() - 1
                    ' Each viewport layer is copied in order as a DXF layer with the same name and
                    ' colour.
                    Dim l As New WW.Cad.Model.Tables.DxfLayer(ViewportLayout1.Layers(i).Name)
                    l.Color = WW.Cad.Model.Entities.EntityColor.CreateFrom(ViewportLayout1.Layers(i).Color)
                    dxf.Layers.Add(l)
                Next

                ' questo consente di mettere correttamente i testi
                Dim ggf As New WW.Cad.Model.Tables.DxfTextStyle("MYSTYLE", "arial.ttf")
                ggf.FixedHeight = 0.01
                dxf.TextStyles.Add(ggf)

                ' Each polygon of the bridge becomes one 2D polyline of its points, placed on the
                ' layer at index 1 of the DXF layer collection.
                For i As Integer = 0 To TERMOLOG.Archivi.Globale.ilPonte.Poligoni.Count - 1
                    Dim pline As New WW.Cad.Model.Entities.DxfPolyline2D()
                    pline.Layer = dxf.Layers(1)

                    For j As Integer = 0 To TERMOLOG.Archivi.Globale.ilPonte.Poligoni(i).Punti.Count - 1
                        pline.Vertices.Add(New WW.Math.Point2D(TERMOLOG.Archivi.Globale.ilPonte.Poligoni(i).Punti(j).x, TERMOLOG.Archivi.Globale.ilPonte.Poligoni(i).Punti(j).y))

                        ' The colour is set inside the vertex loop, so a polygon with no points
                        ' keeps the polyline's default colour.
                        pline.Color = WW.Cad.Model.Entities.EntityColors.Black

                    Next

                    ' Closing joins the last vertex back to the first, so the stored points need
                    ' not repeat the first one.
                    pline.Closed = True
                    dxf.Entities.Add(pline)

                Next


                ' Clearing Err here means the check below reports only a failure of the write
                ' itself.
                Err.Clear()
                ' The writer follows the extension, case-insensitively: "Ponte.DWG" goes to
                ' DwgWriter, any other name, ".dxf" included, to DxfWriter.
                If sfd.FileName.ToLower.EndsWith(".dwg") Then
                    WW.Cad.IO.DwgWriter.Write(sfd.FileName, dxf)
                Else
                    WW.Cad.IO.DxfWriter.Write(sfd.FileName, dxf, False)
                End If

                ' On an error its description is shown; otherwise, if the file exists, the user
                ' may open it with Process.Start, which uses the shell's default program for the
                ' extension.
                If Err.Number <> 0 Then
                    MsgBox(Err.Description, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                ElseIf System.IO.File.Exists(sfd.FileName) Then
                    Dim b As MsgBoxResult = MsgBox(My.Resources.Vuoi_aprire_il_file_appena_esp, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, My.Resources.Attenzione)
                    If b = MsgBoxResult.Yes Then
                        System.Diagnostics.Process.Start(sfd.FileName)
                    End If
                End If


            End If
        End With


    End Sub


    Private Enum E_COSA_CALCOLO
        TUTTO
        INTERNO
        ESTERNO
        ZNR
    End Enum

    '--------------------------------------------------------------------------------------------------------------------------------------
    'Esportazione su EMF
    '--------------------------------------------------------------------------------------------------------------------------------------

    Public Sub Esporta_EMF(ByVal filename As String)
        ' Errors are ignored, so a failed write gives no message and no offer to open the file.
        On Error Resume Next

        Dim sfd As New SaveFileDialog


        With sfd
            .Title = My.Resources.Salva_il_ponte_termico_in_form0
            .InitialDirectory = Strumenti.Programma.Folder_Progetti
            .Filter = My.Resources.DISEGNO_VETTORIALE_emf_emf
            .DefaultExt = ".emf"
            .CheckPathExists = True
            .OverwritePrompt = True

            If filename <> "" Then
                .FileName = filename
            Else
                .FileName = TERMOLOG.Archivi.Globale.ilPonte.Nome & ".emf"
            End If

            ' Same rule as the DWG export: a passed name skips the dialog.
            If filename <> "" OrElse .ShowDialog = DialogResult.OK Then
                ViewportLayout1.WriteToFileVector(True, sfd.FileName)
            End If
        End With


    End Sub

    '--------------------------------------------------------------------------------------------------------------------------------------
    'Esportazione su XLS
    '--------------------------------------------------------------------------------------------------------------------------------------

    Public Sub Esporta_XLS(ByVal filename As String)
        ' Errors before the conversion are ignored; Err is cleared and checked only around
        ' GridToExcel.
        On Error Resume Next

        Dim sfd As New SaveFileDialog


        With sfd
            .Title = My.Resources.Salva_il_ponte_termico_in_form1
            .InitialDirectory = Strumenti.Programma.Folder_Progetti
            .Filter = My.Resources.FOGLIO_DI_CALCOLO_xls_xls
            .DefaultExt = ".xls"
            .CheckPathExists = True
            .OverwritePrompt = True

            If filename <> "" Then
                .FileName = filename
            Else
                .FileName = TERMOLOG.Archivi.Globale.ilPonte.Nome & ".xls"
            End If

            If filename <> "" OrElse .ShowDialog = DialogResult.OK Then


                ' A temporary grid built in code solely as the source for the Excel converter;
                ' CreateControl creates it without showing it.
                Dim grid As Syncfusion.Windows.Forms.Grid.GridControl = New Syncfusion.Windows.Forms.Grid.GridControl()
                grid.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
                grid.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Flat3D
                grid.Dock = DockStyle.Fill
                grid.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007
                grid.Name = "griglia"
                grid.Properties.Buttons3D = False
                grid.Properties.ForceImmediateRepaint = False
                grid.Properties.MarkColHeader = False
                grid.Properties.MarkRowHeader = False
                grid.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
                grid.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.UnformattedText
                grid.Size = New System.Drawing.Size(545, 406)
                grid.ThemesEnabled = True
                grid.CreateControl()

                ' Each polygon takes three side-by-side columns (x, y, material) starting at
                ' column 1; row 0 holds headers and rows from 1 hold the points.
                Dim cont As Integer = 1
                Dim contCol As Integer = 1

                grid.RowCount = 1
                Dim nrRows As Integer = 0

                For j As Integer = 0 To TERMOLOG.Archivi.Globale.ilPonte.Poligoni.Count - 1

                    ' ColCount stays one ahead of the used columns: the first polygon sets 4 with
                    ' columns 1-3 filled, the second sets 7 with 4-6 filled, so the column after
                    ' the last polygon is empty.
                    grid.ColCount = contCol + 3
                    grid.Item(0, contCol).Text = "x [m]"
                    grid.Item(0, contCol + 1).Text = "y [m]"
                    grid.Item(0, contCol + 2).Text = "materiale"

                    ' Every polygon restarts at row 1, and RowCount only grows, ending at the
                    ' point count of the longest polygon.
                    cont = 1
                    For i As Integer = 0 To TERMOLOG.Archivi.Globale.ilPonte.Poligoni(j).Punti.Count - 1
                        If (grid.RowCount < cont) Then
                            grid.RowCount = cont
                        End If
                        grid.Item(cont, contCol).CellValue = TERMOLOG.Archivi.Globale.ilPonte.Poligoni(j).Punti(i).x
                        grid.Item(cont, contCol + 1).CellValue = TERMOLOG.Archivi.Globale.ilPonte.Poligoni(j).Punti(i).y

                        ' The material column holds the name in row 1 and Lambda in row 2; other
                        ' rows stay empty, and a one-point polygon gets no Lambda.
                        If (cont = 1) Then
                            grid.Item(cont, contCol + 2).Text = TERMOLOG.Archivi.Globale.ilPonte.Poligoni(j).Materiale.Nome
                        ElseIf (cont = 2) Then
                            grid.Item(cont, contCol + 2).CellValue = TERMOLOG.Archivi.Globale.ilPonte.Poligoni(j).Materiale.Lambda
                        End If
                        cont += 1
                    Next

                    contCol += 3
                Next

                On Error Resume Next
                ' Starting at 1 skips the header row; cells whose text reads as a number are typed
                ' Double so the converter can write them as numbers rather than text.
                For i As Integer = 1 To grid.RowCount
                    For j As Integer = 1 To grid.ColCount
                        If IsNumeric(grid.Item(i, j).Text) Then
                            grid.Item(i, j).CellValueType = GetType(Double)
                        End If

                    Next
                Next

                Dim cc As New Syncfusion.GridExcelConverter.GridExcelConverterControl
                cc.ExportStyle = False
                cc.AutoFitColumns = True
                cc.ExportBorders = True
                ' The grid is attached to the control only while the conversion runs, then removed
                ' and disposed below.
                Me.Controls.Add(grid)
                ' Cleared so the check below reports only a conversion failure.
                Err.Clear()
                cc.GridToExcel(grid.Model, sfd.FileName, Syncfusion.GridExcelConverter.ConverterOptions.OptionsFormatWithoutIndent)

                If Err.Number <> 0 Then
                    MsgBox(Err.Description, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                ElseIf System.IO.File.Exists(sfd.FileName) Then
                    Dim b As MsgBoxResult = MsgBox(My.Resources.Vuoi_aprire_il_file_appena_esp, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, My.Resources.Attenzione)
                    If b = MsgBoxResult.Yes Then
                        System.Diagnostics.Process.Start(sfd.FileName)
                    End If
                End If
                Me.Controls.Remove(grid)
                grid.Dispose()


            End If
        End With

    End Sub

    ''' <summary>
    ''' Salva la vista grafica in una immagine allegata
    ''' </summary>
    Public Sub salvaImg()
        On Error Resume Next
        ' Existing attachments are loaded from Allegati.xml when present, so the new image is
        ' added to them rather than replacing them.
        Dim allegati As New TERMOLOG.Archivi.Allegati.clCollezione_Allegati
        Dim pathXml As String = System.IO.Path.Combine(TERMOLOG.Archivi.Globale.folderTemp, "Allegati\Allegati.xml")
        If System.IO.File.Exists(pathXml) Then allegati.Carica(pathXml)

        ' copio negli appunti
        ViewportLayout1.CopyToClipboardRaster()

        ' The {0} slot takes a three-digit counter; the first free name among immagine_001 to
        ' immagine_1000 is chosen, e.g. with 001 and 002 present it is immagine_003.png.
        Dim path As String = System.IO.Path.Combine(TERMOLOG.Archivi.Globale.folderTemp, "Allegati\immagine_{0}.png")
        Dim path1 As String

        For i As Integer = 1 To 1000
            path1 = String.Format(path, i.ToString("000"))
            If Not System.IO.File.Exists(path1) Then
                path = path1
                Exit For
            End If
        Next

        ' The folder is created only after the name is chosen; a missing folder leaves every name
        ' free, so 001 is picked.
        If Not System.IO.Directory.Exists(System.IO.Path.GetDirectoryName(path)) Then
            System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(path))
        End If

        ' Reads the raster image that CopyToClipboardRaster placed on the clipboard, saves it as
        ' PNG, and clears the clipboard afterwards.
        Dim img As System.Drawing.Image = Clipboard.GetImage()
        img.Save(path, Imaging.ImageFormat.Png)
        img.Dispose()
        Clipboard.Clear()

        ' A new attachment with the description "Dettaglio di calcolo" is saved into the list only
        ' if one is returned; otherwise the PNG is deleted so no file remains without a list
        ' entry.
        Dim allegato = TERMOLOG.Archivi.ctrAllegati.NuovoAllegato(TERMOLOG.Archivi.Globale.folderTemp, path, "Dettaglio di calcolo")
        If allegato IsNot Nothing Then
            allegati.Add(allegato)
            allegati.Salva(pathXml)
        Else
            System.IO.File.Delete(path)
        End If

    End Sub

    ''' <summary>
    ''' Shows the UserState text passed with each progress report; any error, such as a missing
    ''' UserState, is ignored.
    ''' </summary>
    Private Sub BackgroundWorker1_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        On Error Resume Next
        lblProgress.Text = e.UserState.ToString
    End Sub

    '--------------------------------------------------------------------------------------------------------------------------------------

    Private Sub gridRis_CurrentCellActivating(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCurrentCellActivatingEventArgs) Handles gridRis.CurrentCellActivating
        ' Cancelling every activation keeps any cell of gridRis from becoming current, so the
        ' results cannot be edited there.
        e.Cancel = True
    End Sub

    Private Sub ViewportLayout1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ViewportLayout1.MouseUp
        ' Only the right button's release starts Calcolo_LungoDirezione, with all four arguments
        ' zero.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Calcolo_LungoDirezione(0, 0, 0, 0)
        End If
    End Sub

    '--------------------------------------------------------------------------------------------------------------------------------------

    Public Enum E_DIAGRAMMA
        Temperatura
        Sx
        Sy
    End Enum

    Public Enum E_COSA_VISUALIZZO
        Geometria = 0
        Mesh = 1
        T = 2
        TMESH = 3
        TRED = 4
    End Enum

    Public Enum E_LAYER_INDEXES
        Geometria = 1
        Temperatura = 2
        FrecciaFlusso = 3
        Isoterma = 4
        TMinima = 5
        FunctionPlot = 6
    End Enum


End Class

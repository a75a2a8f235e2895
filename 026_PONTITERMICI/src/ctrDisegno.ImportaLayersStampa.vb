' Moves the model held in ilPonte between the drawing control and outside formats, and produces
' printed output from it. Polygons are exported to an .xls file through a temporary Syncfusion
' grid. Polygons can be imported from tab-separated text, from AutoCAD clipboard data passed to
' Importa_DXF, or from an .xls file read by frmImportaXLS. Each layer's visibility and lock state
' is saved to and loaded from layers.xml and mirrored on the toolbar buttons. Printing goes
' through PrintDocument1, whose PrintPage handler draws a hidden-lines vector view when
' StampaSuStampante has set pStampaVettore beforehand, and a raster capture otherwise. Most
' methods run under On Error Resume Next, so a failing step is skipped and execution continues.
Imports System.Text
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.PontiTermici
Imports TERMOLOG.Archivi.DB
Imports TERMOLOG.Archivi.Elementi
Imports System.Xml

Imports devDept.Eyeshot.Environment
Imports devDept.Eyeshot.Entities

Imports devDept.Graphics
Imports devDept.Geometry

Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.GridExcelConverter

Imports SPC = Tools.Statistics.StandardProbabilityCalculator
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.User

Imports <xmlns:ns="BRALEREX.RelaxNG.xsd">

Imports BRALEREX.ArchiviUI.TabelleUI

Imports TXTextControl.DocumentServer

Partial Public Class ctrDisegno
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Layer names matched in Layers_Aggiorna to choose which pair of visibility and lock buttons
    ''' reflects each layer.
    ''' </summary>
    Private Const pCC As String = "CondizioniAlContorno"
    Private Const pSegmentiCalcolo As String = "SegmentiCalcolo"
    Private Const pCallOut As String = "CallOut"
    Private Const pLineeDiCostruzione As String = "LineeDiCostruzione"


    ''' <summary>
    ''' With a non-empty filename the dialog is skipped and the file is written there; otherwise a
    ''' save dialog opens with the model name plus ".xls" filled in. Each polygon gets a
    ''' three-column block (x, y, material) with its points running down from row 1. For example,
    ''' polygons of 4 and 6 points fill columns 1 to 6 and rows 1 to 6, and the first polygon's
    ''' cells in rows 5 and 6 stay blank.
    ''' </summary>
    Public Sub Esporta_XLS(ByVal filename As String)
        ' Errors from the dialog, grid setup or conversion do not stop the method; only the
        ' GridToExcel call is checked through Err.
        On Error Resume Next

        Dim openFileDialog1 As SaveFileDialog = New SaveFileDialog
        openFileDialog1.Title = My.Resources.Salva_il_ponte_termico_in_form1
        openFileDialog1.InitialDirectory = Programma.Folder_Progetti()
        openFileDialog1.Filter = My.Resources.FOGLIO_DI_CALCOLO_xls_xls
        openFileDialog1.DefaultExt = ".xls"
        openFileDialog1.CheckPathExists = True
        openFileDialog1.OverwritePrompt = True

        If filename <> "" Then
            openFileDialog1.FileName = filename
        Else
            openFileDialog1.FileName = ilPonte.Nome & ".xls"
        End If
        ' OrElse short-circuits, so the dialog appears only when no filename was passed.
        If filename <> "" OrElse openFileDialog1.ShowDialog = DialogResult.OK Then
            Dim griglia As New GridControl
            With griglia
                .ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
                .DefaultGridBorderStyle = 6
                .Dock = System.Windows.Forms.DockStyle.Fill
                .GridVisualStyles = 4
                .Name = "griglia"
                .Properties.Buttons3D = False
                .Properties.ForceImmediateRepaint = False
                .Properties.MarkColHeader = False
                .Properties.MarkRowHeader = False
                .RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
                .SerializeCellsBehavior = 2
                .Size = New System.Drawing.Size(545, 406)
                .ThemesEnabled = True

                Dim riga As Integer
                Dim colonna As Integer
                riga = 1
                colonna = 1

                .CreateControl()

                ' aggiunge riga con titoli colonne
                .RowCount = 1

                ' ColCount is raised to the last column of this polygon's block before its header
                ' cells in row 0 are written.
                For P As Integer = 0 To ilPonte.Poligoni.Count - 1
                    .ColCount = colonna + 3
                    .Item(0, colonna).Text = "x [m]"
                    .Item(0, colonna + 1).Text = "y [m]"
                    .Item(0, colonna + 2).Text = "materiale"

                    ' Each polygon restarts at row 1. RowCount only grows, so it ends at the point
                    ' count of the longest polygon.
                    riga = 1

                    For I As Integer = 0 To ilPonte.Poligoni(P).Punti.Count - 1
                        If .RowCount < riga Then
                            .RowCount = riga
                        End If

                        .Item(riga, colonna).CellValue = ilPonte.Poligoni(P).Punti(I).x
                        .Item(riga, colonna + 1).CellValue = ilPonte.Poligoni(P).Punti(I).y

                        ' The material column holds the material name in row 1 and its Lambda in
                        ' row 2. A polygon with a single point therefore exports no Lambda.
                        If riga = 1 Then
                            .Item(riga, colonna + 2).Text = ilPonte.Poligoni(P).Materiale.Nome
                        ElseIf riga = 2 Then
                            .Item(riga, colonna + 2).CellValue = ilPonte.Poligoni(P).Materiale.Lambda
                        End If

                        riga += 1
                    Next
                    colonna += 3
                Next

                On Error Resume Next
                ' This second pass types every cell with numeric text as Double, so the
                ' spreadsheet receives numbers rather than text. Starting at 1 skips header row 0
                ' and column 0.
                For I As Integer = 1 To .RowCount
                    For J As Integer = 1 To .ColCount
                        If IsNumeric(.Item(I, J).Text) Then
                            .Item(I, J).CellValueType = GetType(System.Double)
                        End If
                    Next
                Next I

            End With

            Dim converterControl As New GridExcelConverterControl
            converterControl.ExportStyle = False
            converterControl.AutoFitColumns = True
            converterControl.ExportBorders = True

            ' The grid is placed on the control only for the conversion and removed again
            ' afterwards.
            Controls.Add(griglia)

            ' Err is cleared just before the export, so the check below reports only a GridToExcel
            ' failure and not earlier ignored errors.
            Err.Clear()
            converterControl.GridToExcel(griglia.Model, openFileDialog1.FileName, CType(2, Syncfusion.GridExcelConverter.ConverterOptions))

            If Err.Number <> 0 Then
                MsgBox(Err.Description, vbExclamation, My.Resources.Attenzione)
            ElseIf System.IO.File.Exists(openFileDialog1.FileName) Then
                If MsgBox(My.Resources.Vuoi_aprire_il_file_appena_esp, vbQuestion + vbYesNo, My.Resources.Attenzione) = vbYes Then
                    System.Diagnostics.Process.Start(openFileDialog1.FileName)
                End If
            End If

            Controls.Remove(griglia)

        End If
    End Sub

    ''' <summary>
    ''' Reads the current clipboard and, for each format whose name starts with "AutoCAD.", decodes
    ''' the data as a UTF-16 stream and passes the text to Importa_DXF. Importa_CAD does the same
    ''' with a data object supplied by its caller.
    ''' </summary>
    Public Sub Importa_Clipboard()
        On Error Resume Next

        Dim text As String

        ' importa poligoni da sezioni caricate con DXF
        Dim obj As IDataObject
        Dim formats As String()

        obj = Clipboard.GetDataObject()
        formats = obj.GetFormats()

        For Each format As String In formats
            If format.StartsWith("AutoCAD.") Then
                Using stream As System.IO.MemoryStream = obj.GetData(format)
                    Using reader As System.IO.TextReader = New System.IO.StreamReader(stream, System.Text.Encoding.Unicode)
                        ' The buffer is sized from the stream's byte length, which is at least the
                        ' number of UTF-16 characters, so there is room. Unused slots stay as null
                        ' characters, so the cut at the first null drops them along with any
                        ' terminator.
                        Dim dim_chars(stream.Length - 1) As Char
                        reader.Read(dim_chars, 0, stream.Length - 1)
                        text = New String(dim_chars)
                        text = text.Substring(0, text.IndexOf(vbNullChar))

                        Importa_DXF(text)
                    End Using
                End Using
            End If
        Next
    End Sub
    ''' <summary>
    ''' Same decoding as Importa_Clipboard, but the format list and data object come from the caller
    ''' instead of the clipboard.
    ''' </summary>
    Public Sub Importa_CAD(formats As String(), dati As IDataObject)
        On Error Resume Next

        Dim text As String

        ' importa poligoni da sezioni caricate con DXF
        For Each format As String In formats
            If format.StartsWith("AutoCAD.") Then
                Using stream As System.IO.MemoryStream = dati.GetData(format)
                    Using reader As System.IO.TextReader = New System.IO.StreamReader(stream, System.Text.Encoding.Unicode)
                        Dim dim_chars(stream.Length - 1) As Char
                        reader.Read(dim_chars, 0, stream.Length - 1)
                        text = New String(dim_chars)
                        text = text.Substring(0, text.IndexOf(vbNullChar))

                        Importa_DXF(text)
                    End Using
                End Using
            End If
        Next
    End Sub
    ''' <summary>
    ''' Text that contains both tabs and CR+LF is read as a table of coordinate pairs and becomes
    ''' polygons. Any other text becomes a text-only callout edited in frmCallOut. When domanda is
    ''' True, the user must confirm the table import first. The clipboard is cleared at the end
    ''' unless the user declined.
    ''' </summary>
    Public Sub Importa_TXT(ByVal testo As String, ByVal domanda As Boolean)
        On Error Resume Next

        Dim D() As String

        Dim pd As PonteTermicoFEM_Poligono

        Dim R() As String
        Dim righe() As String

        Dim Ts As Double
        Dim Tp As Double


        If testo.Contains(Chr(9)) AndAlso testo.Contains(Chr(13) & Chr(10)) Then
            ' importa poligoni da tabella EXCELL o da AUTOCAD
            If domanda AndAlso MsgBox(My.Resources.Vuoi_importare_un_poligono_dag, vbQuestion + vbYesNo, My.Resources.Attenzione) = vbNo Then
                Exit Sub
            End If

            ' Removing LF and splitting on CR leaves one entry per table row. Blank entries, such
            ' as one after a trailing CR+LF, are skipped after Trim below.
            testo = testo.Replace(Chr(10), "")
            D = testo.Split(Chr(13)) ' divido righe

            ' The number of cells in the first row decides how many polygons are built, one per
            ' column pair. For example, "0\t0\t1\t1" gives C = 0 and C = 2, so two polygons.
            R = D(0).Split(Chr(9))

            For C As Integer = 0 To R.Length - 1 Step 2
                pd = New PonteTermicoFEM_Poligono

                For r2 As Integer = 0 To D.Length - 1
                    D(r2) = D(r2).Trim
                    If D(r2) <> "" Then
                        righe = D(r2).Split(Chr(9))
                        ' Err is cleared for each row. A row whose pair is missing or not numeric
                        ' fails at the index or the conversion and adds no point, and the loop
                        ' continues with the next row.
                        Err.Clear()
                        Ts = righe(C)
                        Tp = righe(C + 1)
                        If Err.Number = 0 Then
                            pd.Punti.Add(New PonteTermicoFEM_Punto(Ts, Tp))
                        End If
                    End If
                Next

                ' inserisco per default questi poligoni come poligoni costruiti
                If pd.Punti.Count >= 3 Then
                    pd.Origine = PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.DISEGNO_A_MANO

                    ilPonte.Poligoni.Add(pd)
                End If
            Next

            ' After the polygons are added, the drawing is rebuilt through the Rigenera state and
            ' New_Load, and then ChiediOpzioni is raised.
            Stato = E_STATO.Rigenera
            New_Load()
            RaiseEvent ChiediOpzioni(Me, New EventArgs)
        Else
            ' Both anchor points at the origin with SoloTesto set make the callout carry text
            ' only. It is added only if the dialog returns OK, but the drawing is redrawn either
            ' way.
            Dim pco As New PonteTermicoFEM_CallOut
            pco.PuntoA = New PonteTermicoFEM_Punto(0, 0)
            pco.PuntoB = New PonteTermicoFEM_Punto(0, 0)
            pco.Testo = testo
            pco.SoloTesto = True

            Dim fc As New frmCallOut
            fc.CallOut = pco

            If fc.ShowDialog = Windows.Forms.DialogResult.OK Then
                ilPonte.Callout.Add(pco)
            End If
            Disegna(True)
        End If
        ' Clearing the clipboard in both branches means the same content cannot be imported a
        ' second time by another paste.
        Clipboard.Clear()
    End Sub
    ''' <summary>
    ''' The file is chosen as in Esporta_XLS, but with an open dialog. frmImportaXLS receives the
    ''' database name, file name and current model, and ilPonte is replaced by a clone of the form's
    ''' model only when the form returns OK.
    ''' </summary>
    Public Sub Importa_XLS(ByVal filename As String)
        On Error Resume Next
        Dim openFileDialog1 As OpenFileDialog = New OpenFileDialog
        openFileDialog1.Title = My.Resources.Importa_il_ponte_termico_in_fo
        openFileDialog1.InitialDirectory = Programma.Folder_Progetti()
        openFileDialog1.Filter = My.Resources.FOGLIO_DI_CALCOLO_xls_xls
        openFileDialog1.DefaultExt = ".xls"
        openFileDialog1.CheckPathExists = True

        If filename <> "" Then
            openFileDialog1.FileName = filename
        Else
            openFileDialog1.FileName = ilPonte.Nome & ".xls"
        End If
        If filename <> "" OrElse openFileDialog1.ShowDialog = DialogResult.OK Then
            Dim fi As New frmImportaXLS
            fi.NomeDB = NomeDB
            fi.FileName = openFileDialog1.FileName
            fi.Ponte = ilPonte

            If fi.ShowDialog = Windows.Forms.DialogResult.OK Then
                ilPonte = fi.Ponte.Clone
                Stato = E_STATO.Rigenera
                New_Load()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Makes every layer visible and unlocked. It does not call Layers_Aggiorna, so the button
    ''' states are not refreshed here.
    ''' </summary>
    Public Sub Layers_Reset()
        On Error Resume Next

        Dim L As devDept.Eyeshot.Layer
        For Each L In ViewportLayout1.Layers
            L.Visible = True
            L.Locked = False
        Next
    End Sub
    ''' <summary>
    ''' Turns every layer on while keeping its lock state, then syncs the buttons.
    ''' </summary>
    Private Sub Layers_AccendiTutti()
        On Error Resume Next
        Dim L As devDept.Eyeshot.Layer
        For Each L In ViewportLayout1.Layers
            L.Visible = True
        Next
        Layers_Aggiorna()
    End Sub
    ''' <summary>
    ''' Copies each layer's Visible and Locked values onto its button pair. pEsci is held True while
    ''' the buttons change and set back to False at the end. Layers with names not listed leave
    ''' every button unchanged.
    ''' </summary>
    Private Sub Layers_Aggiorna()
        On Error Resume Next
        pEsci = True
        Dim L As devDept.Eyeshot.Layer
        For Each L In ViewportLayout1.Layers
            Select Case L.Name
                Case pContorni
                    btnVisibile_Disegno.Checked = L.Visible
                    btnLock_Disegno.Checked = L.Locked
                Case pMateriali
                    btnVisibile_Mat.Checked = L.Visible
                    btnLock_Mat.Checked = L.Locked
                Case pCC
                    btnVisibile_CC.Checked = L.Visible
                    btnLock_CC.Checked = L.Locked
                Case pSegmentiCalcolo
                    btnVisibile_SegCalc.Checked = L.Visible
                    btnLock_SegCalc.Checked = L.Locked
                Case pQuote
                    btnVisibile_quote.Checked = L.Visible
                    btnLock_quote.Checked = L.Locked
                Case pLineeDiCostruzione
                    btnVisibile_Rif.Checked = L.Visible
                    btnLock_rif.Checked = L.Locked
                Case pCallOut
                    btnVisibile_quote.Checked = L.Visible
                    btnLock_quote.Checked = L.Locked
            End Select
        Next
        pEsci = False
    End Sub
    ''' <summary>
    ''' Reads layers.xml in the format Layers_Salva writes: a LAYERS root with count n, followed by
    ''' n layer elements carrying the attributes no, v and l. If the file is missing, the method
    ''' returns with the layers unchanged.
    ''' </summary>
    Public Sub Layers_Carica(ByVal percorso As String)
        On Error Resume Next

        Dim filename As String = IO.Path.Combine(percorso, "layers.xml")
        If Not System.IO.File.Exists(filename) Then Return

        Dim fsr As System.IO.StreamReader = New System.IO.StreamReader(filename)
        Dim r As XmlTextReader = New XmlTextReader(fsr)
        r.XmlResolver = Nothing

        ' The reader starts before any node, with an empty Name. Layers_Salva writes no XML
        ' declaration, so a single Read lands on the LAYERS element.
        If r.Name = "" Then
            r.Read()
        End If

        If r.Name = "LAYERS" Then
            ' n limits how many layer entries are read; the attribute string is converted to
            ' Integer implicitly.
            Dim N As Integer = r.GetAttribute("n")
            Dim V As Boolean, L As Boolean
            Dim No As String

            r.ReadStartElement("LAYERS")

            For I As Integer = 1 To N
                No = r.GetAttribute("no")
                ' The "True" and "False" strings produced by Boolean.ToString in Layers_Salva
                ' convert back to Boolean implicitly.
                V = r.GetAttribute("v")
                L = r.GetAttribute("l")

                ' ReadStartElement moves past a self-closing layer element. The EndElement check
                ' also consumes the closing tag when the element is written in open/close form.
                r.ReadStartElement("layer")
                If r.NodeType = XmlNodeType.EndElement Then
                    r.ReadEndElement()
                End If

                ' Layers are looked up by their saved name, so the order of entries in the file
                ' does not matter.
                ViewportLayout1.Layers(No).Visible = V
                ViewportLayout1.Layers(No).Locked = L
            Next I
            If r.NodeType = XmlNodeType.EndElement Then
                r.ReadEndElement()
            End If
        End If

        r.Close()
        fsr.Close()

        Layers_Aggiorna()

    End Sub
    ''' <summary>
    ''' Overwrites layers.xml in percorso with one layer element per viewport layer. The root's n
    ''' attribute holds the layer count that Layers_Carica uses to bound its loop.
    ''' </summary>
    Public Sub Layers_Salva(ByVal percorso As String)
        On Error Resume Next

        Dim filename As String = IO.Path.Combine(percorso, "layers.xml")

        Dim fsw As System.IO.StreamWriter = New System.IO.StreamWriter(filename)
        Dim w As XmlTextWriter = New XmlTextWriter(fsw)

        w.WriteStartElement("LAYERS")
        w.WriteAttributeString("n", ViewportLayout1.Layers.Count.ToString)

        Dim L As devDept.Eyeshot.Layer
        For Each L In ViewportLayout1.Layers
            w.WriteStartElement("layer")
            w.WriteAttributeString("no", L.Name)
            w.WriteAttributeString("v", L.Visible.ToString)
            w.WriteAttributeString("l", L.Locked.ToString)

            w.WriteEndElement() 'layer

        Next

        w.WriteEndElement() 'LAYERS

        w.Close()
        fsw.Close()

    End Sub
    ''' <summary>
    ''' Saves the camera, zooms to everything, and copies a raster 1500 pixels wide to the
    ''' clipboard, keeping the viewport's aspect ratio (an 800x600 viewport gives 1500x1125). It
    ''' then writes that image as png_ponte.png in folderTemp and restores the view. The clipboard's
    ''' previous content is replaced. Nothing happens when folderTemp is empty.
    ''' </summary>
    Public Sub Fotografa()
        If folderTemp = "" Then Exit Sub

        On Error Resume Next

        Dim oldc As Integer = ViewportLayout1.Entities.Count
        Dim cam As devDept.Eyeshot.Camera = Nothing
        ViewportLayout1.SaveView(cam)

        Me.zoomTutto(False)

        ViewportLayout1.CopyToClipboardRaster(New Size(1500, (1500 * ViewportLayout1.Height) / ViewportLayout1.Width))
        Dim filename = IO.Path.Combine(folderTemp, "png_ponte.png")
        Dim img As System.Drawing.Image = Clipboard.GetImage()
        img.Save(filename, System.Drawing.Imaging.ImageFormat.Png)
        img.Dispose()

        ' The saved view is restored only when a camera was saved and the viewport already had
        ' entities; otherwise the drawing is fitted to the window.
        If cam IsNot Nothing AndAlso oldc > 0 Then
            ViewportLayout1.RestoreView(cam)
        Else
            ViewportLayout1.ZoomFit(50)
            ViewportLayout1.Invalidate()
        End If
        ViewportLayout1.Focus()
    End Sub
    ''' <summary>
    ''' Fotografa runs first, writing png_ponte.png into the same folderTemp that stp.Stampa
    ''' receives. stp.Stampa builds the document with a TextControl that exists only during this
    ''' call, and the file name it returns is passed back to the caller.
    ''' </summary>
    Public Function Stampa() As String
        On Error Resume Next

        Fotografa()

        Dim stp As New PonteTermicoFEM_Stampa
        Dim tx As New TXTextControl.TextControl

        ' CreateControl gives the off-screen TextControl a handle before it is used; it is
        ' disposed right after the document is produced.
        tx.CreateControl()

        Dim filename = stp.Stampa(tx, folderTemp, ilPonte)

        tx.Dispose()

        Return filename
    End Function
    ''' <summary>
    ''' Sets up black, 1-wide pens with round caps for silhouettes, edges and wires. It then builds
    ''' a hidden-lines print view of the first viewport and starts it as work on ViewportLayout1.
    ''' PrintPageVector later prints this hdlView1.
    ''' </summary>
    Public Sub StampaSuStampante()
        On Error Resume Next

        PenSilho = New Pen(Color.Black, 1)
        PenEdge = New Pen(Color.Black, 1)
        PenWire = New Pen(Color.Black, 1)


        PenEdge.SetLineCap(System.Drawing.Drawing2D.LineCap.Round, System.Drawing.Drawing2D.LineCap.Round, System.Drawing.Drawing2D.DashCap.Round)
        PenSilho.SetLineCap(System.Drawing.Drawing2D.LineCap.Round, System.Drawing.Drawing2D.LineCap.Round, System.Drawing.Drawing2D.DashCap.Round)
        PenWire.SetLineCap(System.Drawing.Drawing2D.LineCap.Round, System.Drawing.Drawing2D.LineCap.Round, System.Drawing.Drawing2D.DashCap.Round)
        ' This flag makes the next preview's pages use the hidden-lines view. Print clears it
        ' when the preview closes, so each vector print must set it again.
        pStampaVettore = True


        hdlView1 = New MyHiddenLinesViewPrint(New devDept.Eyeshot.HiddenLinesViewSettings(ViewportLayout1.Viewports(0),
                                                                                         ViewportLayout1, 0.1, True, PenSilho,
                                                                                         PenEdge, PenWire, False))
        ViewportLayout1.StartWork(hdlView1)
    End Sub
    ''' <summary>
    ''' Shows PrintDocument1 in a maximized preview. Any exception from the preview is shown as a
    ''' message instead of being thrown to the caller.
    ''' </summary>
    Public Sub Print()
        Dim pd As New PrintPreviewDialog
        pd.WindowState = FormWindowState.Maximized
        pd.ShowIcon = False
        pd.ShowInTaskbar = False
        pd.Document = PrintDocument1

        '    Set the origin at margins
        PrintDocument1.OriginAtMargins = True

        Try
            pd.ShowDialog()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        pStampaVettore = False
    End Sub
    Private Sub printDocument1_PrintPage(ByVal sender As System.Object,
ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' The page has the model name centered at the top in 14 pt blue, the notes wrapped below
        ' in 8 pt, a gap of 100 units, and then the view filling the rest.
        Dim printRect As New RectangleF(e.MarginBounds.X, e.MarginBounds.Y, e.MarginBounds.Width, e.MarginBounds.Height)

        ' With OriginAtMargins set in Print, (0,0) is the margin corner. The rectangle therefore
        ' keeps the margin size but starts at the origin.
        printRect.X = 0
        printRect.Y = 0

        Dim nextY As Single = printRect.Top
        Dim Titolo As String = ilPonte.Nome
        Dim TitoloFont As New Font(Me.Font.FontFamily, 14, FontStyle.Regular)
        Dim Misure As SizeF = e.Graphics.MeasureString(Titolo, TitoloFont)
        e.Graphics.DrawString(Titolo, TitoloFont, Brushes.Blue, printRect.Left + printRect.Width / 2 - Misure.Width / 2, nextY)

        Dim verticalOffset As Integer = 100
        nextY += Misure.Height + 20
        Dim noteFont As New Font(Me.Font.FontFamily, 8, FontStyle.Regular)
        Dim note As String = ilPonte.Note
        ' Measuring with the page width as the limit gives the height of the wrapped notes, which
        ' are then drawn into a rectangle of that same width.
        Misure = e.Graphics.MeasureString(note, noteFont, CInt(printRect.Width))
        e.Graphics.DrawString(note, noteFont, Brushes.Black, New RectangleF(printRect.X, nextY, printRect.Width, printRect.Height))
        TitoloFont.Dispose()
        noteFont.Dispose()

        ' For example, a title 22 high and notes 40 high give nextY = 22 + 20 + 40 + 100 = 182,
        ' where the view band begins.
        nextY += Misure.Height + verticalOffset


        Dim marginFromBorder As Integer = 5

        ' stampa con metodo "vettoriale" o "raster" a seconda del fatto che mi sia stata impostata o meno la proprietà pStampaVettore

        If pStampaVettore Then
            ' print the hidden lines view
            PrintPageVector(sender, e, nextY, verticalOffset, printRect, marginFromBorder)
        Else
            ' print the viewport image
            PrintPageRaster(sender, e, nextY, verticalOffset, printRect, marginFromBorder)
        End If

    End Sub
    ''' <summary>
    ''' Places the hidden-lines view in the band from nextY to the bottom of the printable area,
    ''' narrowed by twice the margin, with line weights given in millimetres. It relies on hdlView1
    ''' having been built by StampaSuStampante.
    ''' </summary>
    Private Sub PrintPageVector(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef nextY As Single, ByVal verticalOffset As Integer, ByVal printable As RectangleF, ByVal marginFromBorder As Integer)

        ' prints a Hidden Lines view

        Dim hlAvailHeight As Single = printable.Height - nextY
        hdlView1.PrintRect = New RectangleF(printable.Left, nextY, printable.Width - marginFromBorder * 2, hlAvailHeight)
        hdlView1.LineWeightUnits = lineWeightPrintingUnitsType.Millimeters
        hdlView1.Print(e)
    End Sub

    Private Sub ColorCombControl1_SelectedColorChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColorCombControl1.SelectedColorChanged

    End Sub

    ''' <summary>
    ''' Renders the viewport at twice the band's size, scales the result to fit the band while
    ''' keeping its aspect ratio, and draws it centered with bicubic interpolation.
    ''' </summary>
    Private Sub PrintPageRaster(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef nextY As Single, ByVal verticalOffset As Integer, ByVal printable As RectangleF, ByVal marginFromBorder As Integer)

        ' stampa l'immagine della vista

        Dim imgAvailHeight As Single = printable.Height - nextY
        Dim imgRectTemp As RectangleF = New RectangleF(printable.Left, nextY, printable.Width - marginFromBorder * 2, imgAvailHeight)

        ' A 700x500 band, for example, gives a 1400x1000 bitmap.
        Dim bmp As Bitmap = Me.ViewportLayout1.RenderToBitmap(New Size(CInt(imgRectTemp.Width) * 2, CInt(imgRectTemp.Height) * 2))

        Dim scaledSize As Size = Nothing
        ' Continuing the example, 1400x1000 scales by 0.5 to 700x500 and fills the band exactly.
        Me.ScaleImageSizeToPrintRect(imgRectTemp, bmp.Size, scaledSize)

        e.Graphics.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        ' The offsets center the scaled image, splitting the unused width or height equally on
        ' both sides.
        e.Graphics.DrawImage(bmp, _
        CInt(imgRectTemp.Left + (imgRectTemp.Width - scaledSize.Width) / 2), _
        CInt(imgRectTemp.Top + (imgRectTemp.Height - scaledSize.Height) / 2), _
        scaledSize.Width, scaledSize.Height)
        bmp.Dispose()
        Me.ViewportLayout1.Refresh()
    End Sub

    ''' <summary>
    ''' Applies the color chosen in ColorCombControl1 to the selected polygons.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        CambiaColore(ColorCombControl1.SelectedColor)
    End Sub
    ''' <summary>
    ''' Scans the selected entities. Construction lines ("L|") and entities with other tags are left
    ''' alone; for polygons ("P|"), the material's fill color is set to the ARGB value. Undo_Push
    ''' runs once, before the first change. The drawing is redrawn, and True returned, only if at
    ''' least one polygon changed.
    ''' </summary>
    Private Function CambiaColore(colore As System.Drawing.Color) As Boolean
        On Error Resume Next

        Dim ent As Entity
        Dim colore_cambiato As Boolean

        For I As Integer = 0 To ViewportLayout1.Entities.Count - 1
            ent = ViewportLayout1.Entities(I)
            If ent.Selected Then
                If ent.EntityData.ToString.StartsWith("L|") Then
                    ' ignoro le linee di costruzione
                ElseIf ent.EntityData.ToString.StartsWith("P|") Then
                    If Not colore_cambiato Then
                        Undo_Push(True)
                    End If

                    ' The third "|" field is the polygon index: EntityData "P|x|3" selects
                    ' ilPonte.Poligoni(3).
                    Dim nump = CInt(ent.EntityData.ToString.Split("|")(2))
                    ilPonte.Poligoni(nump).Materiale.ColoreFill = colore.ToArgb
                    colore_cambiato = True
                End If
            End If

        Next I

        If colore_cambiato Then
            Disegna(True)
        End If

        Return colore_cambiato
    End Function

    ''' <summary>
    ''' Fits the width first, then shrinks further if the height still overflows. For example,
    ''' 1000x1000 into 700x500 gives ratio 0.7, so 700x700; the height exceeds 500, so ratio 500/700
    ''' gives 500x500. Fix truncates to whole pixels.
    ''' </summary>
    Private Sub ScaleImageSizeToPrintRect(ByVal printRect As RectangleF, ByVal imageSize As Size, ByRef scaledSize As Size)
        ' scales the image size to fit the passed in print rectangle
        Dim scaleRatio As Double
        Dim scaledHeight As Double
        Dim scaledWidth As Double

        scaleRatio = printRect.Width / imageSize.Width

        scaledWidth = imageSize.Width * scaleRatio
        scaledHeight = imageSize.Height * scaleRatio

        If (scaledHeight > printRect.Height) Then
            scaleRatio = printRect.Height / scaledHeight
            scaledWidth *= scaleRatio
            scaledHeight *= scaleRatio
        End If

        scaledSize = New Size(CInt(Fix(scaledWidth)), CInt(Fix(scaledHeight)))
    End Sub
    ''' <summary>
    ''' Widens the rectangle by the margin on each side and centers the title just above it. The
    ''' gray shadow, offset 10 right and down, is filled first so that the white fill of the frame
    ''' covers their overlap; a gray border is drawn last.
    ''' </summary>
    Private Sub DrawViewFrame(ByVal graphics As System.Drawing.Graphics, ByVal title As String, ByVal printRect As System.Drawing.RectangleF, ByVal marginFromBorder As Integer)

        ' draws a frame and a shadow around the view and prints the label above the view

        Dim rect As New System.Drawing.Rectangle(printRect.X - marginFromBorder, _
            printRect.Y - marginFromBorder, printRect.Width + 2 * marginFromBorder, _
            printRect.Height + 2 * marginFromBorder)

        ' print the caption
        Dim titleSize As SizeF = graphics.MeasureString(title, Me.Font)
        graphics.DrawString(title, Me.Font, System.Drawing.Brushes.Black, rect.Left + rect.Width / 2 - titleSize.Width / 2, rect.Top - titleSize.Height)

        ' draw shadow and view rectangle
        graphics.FillRectangle(System.Drawing.Brushes.LightGray, rect.Left + 10, rect.Top + 10, rect.Width, rect.Height)
        graphics.FillRectangle(System.Drawing.Brushes.White, rect)

        Dim pn As New Pen(Color.Gray, 1)

        graphics.DrawRectangle(pn, rect)
    End Sub


End Class

' Lets the user load a floor-plan picture and calibrate it by clicking two points and typing their
' real distance. The user then traces walls over it, as single lines or chained polylines, and a
' grid lists each wall with its length and compass orientation. Mouse handlers turn screen
' positions into image-space coordinates through the shared offsets pOx, pOy, pDeltaX, pDeltaY and
' the zoom factor pScalaX, and the Paint handler applies the inverse mapping. Walls live in
' dictCoppiePunti, keyed by a letter and a length in metres: creaTabella rebuilds the grid from
' it, and dammiDati sums lengths per orientation into the wizard's L array. new_load prepares the
' control, then calls mostra to pull walls, scale, north angle and picture from
' Archivi.ClGlobal.prog.Wizard; registra writes them back.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.DXF
Imports TERMOLOG.Archivi

Imports System.Xml

Public Class IGSemplificato

    ''' <summary>
    ''' Start point of the wall or calibration line being drawn, in image units. (0,0) means no
    ''' start point, and Paint skips a point whose X or Y is zero.
    ''' </summary>
    Private pMdd As New Point
    ''' <summary>
    ''' Moving end point of the rubber-band preview, updated on mouse move while pChiudi is set. It
    ''' is reset to (0,0) after a wall is stored or insertion is cancelled.
    ''' </summary>
    Private pMuu As New Point
    ''' <summary>
    ''' True while the next two clicks calibrate the scale instead of tracing walls. It is cleared
    ''' after a confirmed calibration, and by mostra when the wizard already holds walls.
    ''' </summary>
    Private pMisura As Boolean
    ''' <summary>
    ''' True once a first point has been clicked, so the next left click closes the segment.
    ''' </summary>
    Private pChiudi As Boolean
    ''' <summary>
    ''' Real distance typed in the calibration dialog; the scale derived from it is kept in pScala.
    ''' </summary>
    Private pMisurare As Single

    ''' <summary>
    ''' Last mouse position, the reference for panning with the middle or right button.
    ''' </summary>
    Private pMd As PointF
    ''' <summary>
    ''' Zoom factor in screen pixels per image unit, changed by the mouse wheel, the zoom buttons
    ''' and btnZoomTutto.
    ''' </summary>
    Private pScalaX As Single
    ''' <summary>
    ''' Screen position of the image-space origin (the picture's centre) before panning. It is fixed
    ''' from the picture box size in new_load.
    ''' </summary>
    Private pOx As Single
    Private pOy As Single
    ''' <summary>
    ''' Accumulated pan in screen pixels, added to pOx and pOy in every conversion between screen
    ''' and image coordinates.
    ''' </summary>
    Private pDeltaX As Single
    Private pDeltaY As Single

    ''' <summary>
    ''' Current background picture. pImmaginePrima holds the picture of SfonnoPrima, drawn
    ''' underneath while CheckBox1 is ticked.
    ''' </summary>
    Private pImmagine As Image
    Private pImmaginePrima As Image

    ''' <summary>
    ''' Earlier background. If its file exists when the form loads, its picture can be shown as an
    ''' overlay to line up the new one.
    ''' </summary>
    Public SfonnoPrima As SfondoDXF
    Public Sfonno As SfondoDXF
    ''' <summary>
    ''' Offset of the current picture in image units, changed by left-dragging. Paint applies it,
    ''' times pScalaX, only while CheckBox1 is ticked.
    ''' </summary>
    Public BMPDX As Single
    Public BMPDy As Single

    ''' <summary>
    ''' Offset of the earlier picture in image units, applied by the same rule as BMPDX.
    ''' </summary>
    Public BMPDXPrima As Single
    Public BMPDyPrima As Single

    ''' <summary>
    ''' Previous left-drag position. A zero coordinate counts as no previous position, and that axis
    ''' is not moved.
    ''' </summary>
    Private oldx As Single
    Private oldy As Single

    Private pFolderTemp As String
    Private pScalaSettata As Boolean = False

    ''' <summary>
    ''' Traced walls. The key is "letter|length", with the length in metres as text; the value is a
    ''' two-element array holding start and end in image units.
    ''' </summary>
    Private dictCoppiePunti As Dictionary(Of String, Point())
    ''' <summary>
    ''' Working start/end pair for the wall being traced. It is cloned when added to the dictionary,
    ''' so later clicks don't alter stored walls.
    ''' </summary>
    Private coppiaPunti(1) As Point

    ' variabile che permette di associare alle linee della vista (#1, #2 ...) una lettera
    Private progressivoLettera As Integer
    ''' <summary>
    ''' Prefix index for two-letter names. -1 means no prefix: Chr(64) gives "@", and dammiLettera
    ''' then returns a single letter.
    ''' </summary>
    Private progressivoLettera2 As Integer
    ''' <summary>
    ''' Orthogonal constraint chosen in Paint. True keeps the anchor's X (a vertical wall); False
    ''' keeps its Y (a horizontal wall).
    ''' </summary>
    Private vertOrizz As Boolean = True
    ''' <summary>
    ''' Anchor of the current wall for the orthogonal snap, set together with pMdd.
    ''' </summary>
    Private pIOrto As Point
    ''' <summary>
    ''' North direction as a unit vector, made by rotating (0,1) by AngoloOrientamento in
    ''' calcolaVettoreNord. GetOrientazione measures wall normals against it.
    ''' </summary>
    Private vettNord As WW.Math.Vector2D
    ''' <summary>
    ''' Rotation of the plan relative to north in degrees, taken from txtAngoloNord or from the
    ''' wizard.
    ''' </summary>
    Private AngoloOrientamento As Single
    Private dimensioneTesto As Single
    ''' <summary>
    ''' True when the cursor is within 4 image units of a stored endpoint. centroSnapMag then holds
    ''' that endpoint, and clicks snap to it.
    ''' </summary>
    Private mostraSnapMag As Boolean = False
    Private centroSnapMag As Point

    Private pNomeFile As String
    Private pH As Single
    Private pW As Single
    ''' <summary>
    ''' Calibrated scale in image units per metre; wall lengths are image distances divided by it.
    ''' </summary>
    Private pScala As Single


    Public Property NomeFile As String
        Get
            Return pNomeFile
        End Get
        Set(value As String)
            pNomeFile = value
        End Set
    End Property
    Public Property H As Single
        Get
            Return pH
        End Get
        Set(value As Single)
            pH = value
        End Set
    End Property
    Public Property W As Single
        Get
            Return pW
        End Get
        Set(value As Single)
            pW = value
        End Set
    End Property
    Public Property Scala As Single
        Get
            Return pScala
        End Get
        Set(value As Single)
            pScala = value
        End Set
    End Property
    ''' <summary>
    ''' True after a confirmed calibration, or when mostra finds stored walls; btnNuovo clears it.
    ''' </summary>
    Public Property ScalaSettata As Boolean
        Get
            Return pScalaSettata
        End Get
        Set(value As Boolean)
            pScalaSettata = value
        End Set
    End Property


    ''' <summary>
    ''' Must run before the control is used. It fixes the origin at the picture box centre, stores
    ''' the temp folder, sets up the toolbar and grid, then loads wizard data with mostra.
    ''' initProgressivoLettera runs after mostra so that new names continue from the loaded keys.
    ''' </summary>
    Public Sub new_load(ByVal folderTemp As String)
        Me.ToolStrip1.Renderer = New Strumenti.MyRendererToolbarPiatta()

        pOx = Me.PictureBox1.Width / 2
        pOy = Me.PictureBox1.Height / 2
        pFolderTemp = folderTemp

        AngoloOrientamento = 0
        initControllo()
        dictCoppiePunti = New Dictionary(Of String, Point())
        mostra()
        ' Setting the text raises TextChanged, which parses it back into AngoloOrientamento and
        ' repaints.
        Me.txtAngoloNord.Text = AngoloOrientamento
        initProgressivoLettera()

        dimensioneTesto = 8.0
    End Sub

    ''' <summary>
    ''' Loads the picture named by pNomeFile and records its pixel size in pW and pH, which Paint
    ''' uses as the source rectangle. An empty name or a missing file leaves the previous picture in
    ''' place, and errors are passed over by On Error Resume Next.
    ''' </summary>
    Private Sub Aggiorna()
        On Error Resume Next

        If pNomeFile <> "" Then
            If System.IO.File.Exists(pNomeFile) Then
                pImmagine = Immagini.CaricaImmagine(pNomeFile)
                pW = Immagini.GetSizeImmagine(pNomeFile).Width
                pH = Immagini.GetSizeImmagine(pNomeFile).Height

            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets the counters so the next letter follows the highest key (longest, then alphabetical),
    ''' whatever the dictionary order after deletions. For "C" the next is "D"; for "AC",
    ''' progressivoLettera = 3 and progressivoLettera2 = 0, so the next is "AD"; after "Z" comes
    ''' "AA". With an empty dictionary the sequence starts again at "A".
    ''' </summary>
    Private Sub initProgressivoLettera()
        Dim primaLettera, secondaLettera As Char
        primaLettera = Nothing
        secondaLettera = Nothing
        If dictCoppiePunti.Count > 0 Then
            Dim key As String
            key = dictCoppiePunti.Keys.OrderBy(Function(k) k.Split("|")(0).Length).ThenBy(Function(k) k.Split("|")(0), StringComparer.Ordinal).Last
            primaLettera = key.Split("|")(0).Substring(0, 1)
            If key.Split("|")(0).Length > 1 Then
                ' For a two-letter key the first character is the prefix and the second is the
                ' running letter, so "AC" gives prefix A and letter C.
                secondaLettera = key.Split("|")(0).Substring(0, 1)
                primaLettera = key.Split("|")(0).Substring(1, 1)
            End If
            ' The next index is one past the letter found: C (code 67) gives 3.
            progressivoLettera = Asc(primaLettera) - 65 + 1
            If secondaLettera <> Nothing Then
                progressivoLettera2 = Asc(secondaLettera) - 65
            Else
                progressivoLettera2 = -1
            End If
            ' After Z the index is 26, so it wraps to A and the prefix advances: "AZ" is followed
            ' by "BA".
            If progressivoLettera > 25 Then
                progressivoLettera = 0
                progressivoLettera2 += 1
            End If

        Else
            progressivoLettera = 0
            progressivoLettera2 = -1
        End If
    End Sub
    ''' <summary>
    ''' Returns the next wall name and advances the counters. While progressivoLettera2 is -1,
    ''' lettera2 is "@", which marks a name without a prefix.
    ''' </summary>
    Private Function dammiLettera() As String
        Dim lettera1 As Char
        Dim lettera2 As Char

        lettera1 = Chr(65 + progressivoLettera)
        lettera2 = Chr(65 + progressivoLettera2)
        progressivoLettera += 1
        ' When the letter just returned was Z, the prefix advances. Starting from indices 25 and
        ' -1, this returns "Z" and leaves both counters at 0, so the next name is "AA".
        If 65 + progressivoLettera - 1 = 90 Then
            progressivoLettera2 += 1
        End If

        If 65 + progressivoLettera > 90 Then progressivoLettera = 0
        ' A prefix past Z wraps back to A, so the name after "ZZ" is "AA".
        If 65 + progressivoLettera2 > 90 Then progressivoLettera2 = 0
        If lettera2 <> "@" Then
            Return lettera2 & lettera1
        Else
            Return lettera1
        End If
    End Function

    ''' <summary>
    ''' Shows an open dialog for images or PDF files and returns the chosen path, or an empty string
    ''' when cancelled. It starts in the given file's folder, or in the projects folder when no file
    ''' is given.
    ''' </summary>
    Private Function scegliFile(ByVal fileName As String) As String
        On Error Resume Next

        Dim Ao As New OpenFileDialog
        Dim NomeFile As String

        NomeFile = ""
        Ao.Filter = "Tutti i file compatibili (*.bmp;*.jpg;*.jpeg;*.tiff;*.gif;*.png;*.ico;*.wmf;*.pdf)|*.bmp;*.jpg;*.jpeg;*.tiff;*.gif;*.png;*.ico;*.wmf;*.pdf|File Bitmap (*.bmp)|*.bmp|JPEG (*.jpg)|*.jpg|TIFF (*.tiff)|*.tiff|GIF (*.gif)|*.gif|PNG (*.png)|*.png|ICO (*.ico)|*.ico|Windows Meta File (*.wmf)|*.wmf|Documento PDF (*.pdf)|*.pdf"

        If fileName <> "" Then
            Ao.FileName = fileName
            Ao.InitialDirectory = System.IO.Path.GetDirectoryName(fileName)
        Else
            Ao.InitialDirectory = Strumenti.Programma.Folder_Progetti
        End If

        Ao.CheckFileExists = True

        If Ao.ShowDialog() = DialogResult.OK Then NomeFile = Ao.FileName
        scegliFile = NomeFile
    End Function

    ''' <summary>
    ''' Delete or Cancel removes the selected wall, F8 toggles the orthogonal snap, and Escape
    ''' abandons the wall being traced.
    ''' </summary>
    Private Sub IGSemplificato_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        On Error Resume Next

        Select Case e.KeyCode
            Case Keys.Delete, Keys.Cancel
                cancellaRigaSelezionata()
            Case Keys.F8

                toggleBtnOrto()
            Case Keys.Escape
                annullaInserimento()

        End Select

    End Sub

    ''' <summary>
    ''' Sets toolbar icons and the initial mode states, then prepares the grid. Tracing starts in
    ''' polyline mode, and pMisura is set so the first two clicks calibrate the scale.
    ''' </summary>
    Private Sub initControllo()
        On Error Resume Next


        btnApri.Image = Archivi.My.Resources.Resources.apri_16
        btnElimina.Image = Archivi.My.Resources.Resources.elimina_16
        btnNuovo.Image = Archivi.My.Resources.Resources.nuovo_
        btnOrto.Image = Archivi.My.Resources.Resources.ortogonale
        btnSelezione.Image = Archivi.My.Resources.Resources.seleziona
        btnLinea.Image = Archivi.My.Resources.Resources.linea1
        btnPoliLinea.Image = Archivi.My.Resources.Resources.polilinea
        btnZoomTutto.Image = Archivi.My.Resources.Resources.zoom_tutto1
        btnZoomPiu.Image = Archivi.My.Resources.Resources.zoomin
        btnZoomMeno.Image = Archivi.My.Resources.Resources.zoomout
        btnMostraNascondiTesto.Image = Archivi.My.Resources.Resources.mostra
        btnMostraNascondiTesto.ImageScaling = ToolStripItemImageScaling.None
        btnAumentaFont.Image = Archivi.My.Resources.Resources.testo_grande
        btnDiminuisciFont.Image = Archivi.My.Resources.Resources.testo_piccolo

        Me.ButtonX1.Image = Archivi.My.Resources.Resources.apriechiudi
        Me.btnSelezione.Checked = False
        Me.btnLinea.Checked = False
        Me.btnPoliLinea.Checked = True
        Me.btnOrto.Checked = False
        Me.btnMostraNascondiTesto.Checked = True
        ' PerformClick runs btnPoliLinea_Click, which shows the description panel; the panel is
        ' hidden again below, so the form opens without it.
        btnPoliLinea.PerformClick()

        Me.ToolStrip1.Renderer = New Strumenti.MyRendererToolbarPiatta()

        lblDescrizioneComando.BackColor = Strumenti.CostantiColori.VERDE_CHIARISSIMO
        Me.PanelDescrizione.Visible = False

        ' Assigning Nothing resets the Point structures to (0,0), the "no point" value tested in
        ' Paint.
        Me.pMuu = Nothing
        Me.pMdd = Nothing
        pMisura = True

        initGriglia()
        Me.txtAngoloNord.Text = AngoloOrientamento
    End Sub

    ''' <summary>
    ''' Prepares a three-column grid: the wall letter as row header, the editable length in metres,
    ''' and the read-only orientation code.
    ''' </summary>
    Private Sub initGriglia()
        Strumenti.Griglia.initGriglia(Me.gridSegmenti, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))
        Strumenti.Griglia.PulisciGriglia(Me.gridSegmenti)

        ' Stili griglia


        Me.gridSegmenti.ColCount = 2
        Me.gridSegmenti.RowCount = 0

        Me.gridSegmenti.Item(0, 0).Text = My.Resources.Parete
        Me.gridSegmenti.Item(0, 0).CellType = "Header"
        Me.gridSegmenti.Item(0, 0).TextAlign = Syncfusion.Windows.Forms.Grid.GridTextAlign.Left
        Me.gridSegmenti.Item(0, 0).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center

        Me.gridSegmenti.Item(0, 0).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Thick, Color.FromArgb(147, 154, 163), Syncfusion.Windows.Forms.Grid.GridBorderWeight.Thick)

        Me.gridSegmenti.Item(0, 1).Text = My.Resources.Lunghezza & " [m]"
        Me.gridSegmenti.Item(0, 1).CellType = "Header"
        Me.gridSegmenti.Item(0, 1).TextAlign = Syncfusion.Windows.Forms.Grid.GridTextAlign.Left
        Me.gridSegmenti.Item(0, 1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.gridSegmenti.Item(0, 2).Text = "OR"
        Me.gridSegmenti.Item(0, 2).CellType = "Header"
        Me.gridSegmenti.Item(0, 2).TextAlign = Syncfusion.Windows.Forms.Grid.GridTextAlign.Left
        Me.gridSegmenti.Item(0, 2).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center

        Me.gridSegmenti.ColWidths(0) = 50
        Me.gridSegmenti.ColWidths(2) = 30
        ' The length column takes the panel width left after the two fixed columns, a 4-pixel
        ' margin and the vertical scrollbar when shown. SplitContainer1_Resize and
        ' gridSegmenti_ScrollbarsVisibleChanged repeat this formula.
        Me.gridSegmenti.ColWidths(1) = SplitContainer1.Panel2.Width - Me.gridSegmenti.ColWidths(0) - Me.gridSegmenti.ColWidths(2) - 4 - IIf(Me.gridSegmenti.VScroll, System.Windows.Forms.SystemInformation.VerticalScrollBarWidth, 0)


    End Sub

    ''' <summary>
    ''' Loads the current picture. When SfonnoPrima points to an existing file, it also loads that
    ''' picture for the overlay and shows CheckBox1; if that file is missing, the box is unticked
    ''' and hidden. Zoom starts at 1.
    ''' </summary>
    Private Sub frmImportaImmagineSfondo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error Resume Next

        Aggiorna()
        pImmagine = Immagini.CaricaImmagine(pNomeFile)
        If Not SfonnoPrima Is Nothing Then
            If SfonnoPrima.FileName <> "" AndAlso System.IO.File.Exists(SfonnoPrima.FileName) Then
                pImmaginePrima = Immagini.CaricaImmagine(SfonnoPrima.FileName)
                CheckBox1.Visible = True
            Else
                CheckBox1.Checked = False
                CheckBox1.Visible = False
            End If
        End If
        pScalaX = 1


    End Sub

    Private Sub frm_KeyPress(
           sender As Object,
           e As KeyPressEventArgs
       ) Handles MyBase.KeyPress

        ' A typed period or comma (codes 46 and 44) is replaced by the program's decimal
        ' separator, so either key enters the same character.
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not (e.KeyChar.ToString().Equals(Strumenti.Programma.Sep_Dec())) Then
                e.KeyChar = Strumenti.Programma.Sep_Dec()
            End If
        End If

    End Sub

    ''' <summary>
    ''' PDF files go through frmSelezioneImgPDF, which supplies the path of a selected image. Other
    ''' files are copied into the temp folder, overwriting any file with the same name, and the copy
    ''' is used. The calibration prompt follows.
    ''' </summary>
    Private Sub btnApri_Click(sender As Object, e As EventArgs) Handles btnApri.Click
        On Error Resume Next

        Dim fileName As String
        Dim fileName2 As String


        fileName = scegliFile("")

        If fileName.ToLower.EndsWith(".pdf") Then
            Dim dlg As New Strumenti.frmSelezioneImgPDF(pFolderTemp, fileName)
            If dlg.ShowDialog = DialogResult.OK Then
                Dim selezionato As String = dlg.ctrImmaginiPDF1.immagineSelezionata
                If selezionato <> "" Then
                    pNomeFile = selezionato
                    Aggiorna()
                    ' Choosing an image from a PDF switches to single-line mode.
                    btnLinea.PerformClick()
                End If
            End If
        Else

            If fileName <> "" Then

                fileName2 = System.IO.Path.Combine(pFolderTemp, System.IO.Path.GetFileName(fileName))
                System.IO.File.Copy(fileName, fileName2, True)
                pNomeFile = fileName2
                Aggiorna()
            End If
        End If
        PictureBox1.Refresh()

        msgSettaScala()
    End Sub
    Private Sub msgSettaScala()
        MsgBox(My.Resources.IGs_Clicca_due_punti_per_calibrare_la_scala_del_disegno, MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, My.Resources.IGs_Calibrazione_del_disegno_di_sfondo)
    End Sub

    ''' <summary>
    ''' Records the press position as the reference for panning and for dragging the picture.
    ''' </summary>
    Private Sub PictureBox1_MouseDown(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseDown
        pMd = New PointF(e.X, e.Y)
        oldx = e.X
        oldy = e.Y
    End Sub

    ''' <summary>
    ''' Middle or right drag pans the view, and left drag shifts the current picture. Outside
    ''' selection mode, the handler also moves the rubber-band end and looks for a nearby stored
    ''' endpoint to snap to.
    ''' </summary>
    Private Sub PictureBox1_MouseMove(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseMove

        If e.Button = Windows.Forms.MouseButtons.Middle Or e.Button = Windows.Forms.MouseButtons.Right Then
            pDeltaX += e.X - pMd.X
            pDeltaY += e.Y - pMd.Y
            pMd = New PointF(e.X, e.Y)
            Me.PictureBox1.Invalidate()
        Else
            If e.Button = Windows.Forms.MouseButtons.Left Then
                ' Dividing by pScalaX keeps the picture under the cursor: at zoom 2, a 10-pixel
                ' drag moves it 5 image units, which are drawn as 10 pixels.
                If (oldx <> 0) Then BMPDX += (e.X - oldx) / pScalaX
                If (oldy <> 0) Then BMPDy += (e.Y - oldy) / pScalaX
                oldx = e.X
                oldy = e.Y

                Me.PictureBox1.Invalidate()

            End If
            If btnSelezione.Checked Then
                PictureBox1.Cursor = Cursors.Arrow

            Else
                PictureBox1.Cursor = Cursors.Cross

                If pChiudi Then
                    ' qui fa la prossima linea
                    Me.pMuu.X = (e.X - (pOx + pDeltaX)) / pScalaX
                    Me.pMuu.Y = (e.Y - (pOy + pDeltaY)) / pScalaX
                End If
                Me.PictureBox1.Invalidate()

                'snapMagnetico
                Dim x, y As Integer
                Dim trovatoMagnetico As Boolean
                ' Cursor position in image units, rounded to integers like the stored points.
                x = ((e.X - (pOx + pDeltaX)) / pScalaX)
                y = ((e.Y - (pOy + pDeltaY)) / pScalaX)

                trovatoMagnetico = False

                ' An endpoint within 4 image units on both axes (a square, not a circle) is taken;
                ' at zoom 2 that is 8 screen pixels. Exit For leaves only the inner loop, so if
                ' endpoints of several walls qualify, the last wall visited sets centroSnapMag.
                For Each kvp As KeyValuePair(Of String, Point()) In dictCoppiePunti
                    Dim coppia As Point() = kvp.Value
                    For Each pt As Point In coppia
                        Dim deltaX, deltaY As Integer
                        deltaX = Math.Abs(pt.X - x)
                        deltaY = Math.Abs(pt.Y - y)
                        If deltaX < 4 AndAlso deltaY < 4 Then

                            centroSnapMag = New Point(pt.X, pt.Y)
                            mostraSnapMag = True
                            Me.PictureBox1.Invalidate()
                            PictureBox1.Refresh()
                            trovatoMagnetico = True
                            Exit For

                        End If
                    Next

                Next
                ' With no endpoint in range the marker is hidden, and clicks use the raw cursor
                ' position.
                If Not trovatoMagnetico Then
                    mostraSnapMag = False
                End If
            End If
        End If


    End Sub

    ''' <summary>
    ''' Moves the grid's current cell to the row whose header matches the letter part of the key,
    ''' for example "B" for "B|3,20".
    ''' </summary>
    Private Sub selezionaCellaSegmento(ByVal chiave As String)
        Dim num As Integer
        num = gridSegmenti.RowCount
        For i = 1 To num
            If gridSegmenti.Item(i, 0).Text = chiave.Split("|")(0) Then
                gridSegmenti.CurrentCell.MoveTo(i, 0)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Returns True when the wall's grid row lies inside any selected range. The search stops at
    ''' the first row with that letter, and an unknown letter gives False. Paint uses this to draw
    ''' selected walls in yellow.
    ''' </summary>
    Private Function SegmentoSelezionatoInGriglia(ByVal chiave As String) As Boolean
        Dim num As Integer
        Dim i As Integer
        num = gridSegmenti.RowCount
        For i = 1 To num
            If gridSegmenti.Item(i, 0).Text = chiave.Split("|")(0) Then
                Dim rangeList = gridSegmenti.Model.SelectedRanges

                For Each r As Syncfusion.Windows.Forms.Grid.GridRangeInfo In rangeList
                    Dim t As Integer = r.Top
                    Dim b As Integer = r.Bottom
                    For j = t To b
                        If j = i Then
                            Return True
                        End If
                    Next
                Next
                Return False
            End If
        Next
        Return False

    End Function

    ''' <summary>
    ''' Handles clicks on the picture in three modes. Selection mode picks a wall near the click.
    ''' While pMisura is set and the overlay is off, two clicks calibrate the scale. Otherwise
    ''' clicks place wall start and end points, chaining them in polyline mode.
    ''' </summary>
    Private Sub PictureBox1_MouseUp(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseUp
        On Error Resume Next
        Dim distCalcolata As Integer
        If btnSelezione.Checked Then
            For Each kvp As KeyValuePair(Of String, Point()) In dictCoppiePunti
                Dim segmento2D As New WW.Math.Geometry.Segment2D(kvp.Value(0).X, kvp.Value(0).Y, kvp.Value(1).X, kvp.Value(1).Y)
                Dim p2D As New WW.Math.Point2D((e.X - (pOx + pDeltaX)) / pScalaX, (e.Y - (pOy + pDeltaY)) / pScalaX)
                ' The distance from the click (in image units) to the wall is stored as an
                ' Integer, so it is rounded: 4.4 still selects, 4.6 does not.
                distCalcolata = segmento2D.GetDistance(p2D)
                ' The first wall within 4 units, in dictionary order, has its grid row made
                ' current; later walls are not checked.
                If distCalcolata <= 4 Then
                    selezionaCellaSegmento(kvp.Key)
                    Exit For
                End If

            Next


            Exit Sub
        End If

        pMd = New PointF(e.X, e.Y)
        If e.Button = Windows.Forms.MouseButtons.Middle Or e.Button = Windows.Forms.MouseButtons.Right Then
            'traslazione
            pDeltaX += e.X - pMd.X
            pDeltaY += e.Y - pMd.Y
            pMd = New PointF(e.X, e.Y)
            Me.PictureBox1.Invalidate()
            Exit Sub
        End If
        ' Calibration runs only while pMisura is set and the overlay checkbox is off. With the
        ' overlay on, clicks trace walls even before calibration.
        If pMisura And Not Me.CheckBox1.Checked Then


            If pChiudi Then
                Me.pMuu.X = (e.X - (pOx + pDeltaX)) / pScalaX
                Me.pMuu.Y = (e.Y - (pOy + pDeltaY)) / pScalaX

                Dim nx, ny As Single
                nx = (e.X - (pOx + pDeltaX)) / pScalaX
                ny = (e.Y - (pOy + pDeltaY)) / pScalaX

                Dim dlg As New IG.frmChiediScala()
                If dlg.ShowDialog = DialogResult.OK Then
                    pMisurare = dlg.Scala
                    ' Scale in image units per metre. Points 200 units apart with 5 typed give
                    ' pScala 40, so a later 120-unit wall reads 3.00 m.
                    Me.pScala = Math.Sqrt((pMdd.X - pMuu.X) ^ 2 + (pMdd.Y - pMuu.Y) ^ 2) / dlg.Scala
                    pScalaSettata = True
                    ' After this, clicks trace walls. The calibration line is not added to
                    ' dictCoppiePunti. If the dialog is cancelled, pMisura stays set and the next
                    ' two clicks calibrate again.
                    Me.pMisura = False

                    If btnOrto.Checked Then

                        If vertOrizz Then

                            Me.coppiaPunti(1) = New Point(pIOrto.X, (e.Y - (pOy + pDeltaY)) / pScalaX)
                        Else

                            Me.coppiaPunti(1) = New Point((e.X - (pOx + pDeltaX)) / pScalaX, Me.pIOrto.Y)
                        End If

                    Else

                        Me.coppiaPunti(1) = New Point((e.X - (pOx + pDeltaX)) / pScalaX, (e.Y - (pOy + pDeltaY)) / pScalaX)
                    End If

                    MsgBox(My.Resources.IGs_Ora_puoi_ripassare_sul_filo_interno_tutte_le_pareti_che_, MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, My.Resources.Attenzione)
                End If
                dlg.Dispose()
                ' Clearing both points and pChiudi ends the calibration line, whether or not the
                ' dialog was confirmed.
                Me.pMdd = New Point(0, 0)
                Me.pMuu = New Point(0, 0)
                creaTabella()
                Me.pChiudi = False

            Else
                ' The first calibration click becomes both the start point and the ortho anchor.
                Me.pMdd.X = ((e.X - (pOx + pDeltaX)) / pScalaX)
                Me.pMdd.Y = ((e.Y - (pOy + pDeltaY)) / pScalaX)
                Me.pIOrto.X = Me.pMdd.X
                Me.pIOrto.Y = Me.pMdd.Y
                Me.coppiaPunti(0) = New Point((e.X - (pOx + pDeltaX)) / pScalaX, (e.Y - (pOy + pDeltaY)) / pScalaX)
                Me.pChiudi = True
            End If
            PictureBox1.Invalidate()

        Else



            If pChiudi Then
                'fine della linea
                If btnOrto.Checked Then
                    ' snap ortogonale
                    If vertOrizz Then

                        ' vertOrizz was set by the last Paint: a larger vertical than horizontal
                        ' distance from the anchor keeps the anchor's X, and otherwise its Y is
                        ' kept.
                        Me.coppiaPunti(1) = New Point(pIOrto.X, (e.Y - (pOy + pDeltaY)) / pScalaX)
                    Else

                        Me.coppiaPunti(1) = New Point((e.X - (pOx + pDeltaX)) / pScalaX, Me.pIOrto.Y)
                    End If
                Else
                    'snap magnetico?
                    If mostraSnapMag Then
                        Me.coppiaPunti(1) = New Point(centroSnapMag.X, centroSnapMag.Y)
                    Else
                        Me.coppiaPunti(1) = New Point((e.X - (pOx + pDeltaX)) / pScalaX, (e.Y - (pOy + pDeltaY)) / pScalaX)
                    End If
                End If
                Dim lunghezza As Single
                ' Length in metres from the snapped points; with pScala 40, points (0,0) and
                ' (0,120) give 3.00.
                lunghezza = Math.Sqrt((coppiaPunti(0).X - coppiaPunti(1).X) ^ 2 + (coppiaPunti(0).Y - coppiaPunti(1).Y) ^ 2) / pScala

                ' The key stores the length formatted with the current culture, so its decimal
                ' separator may be a comma or a period; dammiDati turns commas into periods before
                ' Val. Clone gives the dictionary its own copy of the two points.
                dictCoppiePunti.Add(dammiLettera() & "|" & lunghezza.ToString("0.00"), coppiaPunti.Clone())


                Me.pMdd = New Point(0, 0)
                Me.pMuu = New Point(0, 0)
                creaTabella()
                Me.pChiudi = False


                ' In polyline mode the end just stored becomes the next start, computed with the
                ' same ortho or snap rule. pChiudi is set again, so the next click closes another
                ' wall. In line mode tracing waits for a new first click.
                If btnPoliLinea.Checked Then

                    If btnOrto.Checked Then
                        If vertOrizz Then
                            coppiaPunti(0) = New Point(pIOrto.X, (e.Y - (pOy + pDeltaY)) / pScalaX)
                            Me.pMdd.X = pIOrto.X
                            Me.pMdd.Y = (e.Y - (pOy + pDeltaY)) / pScalaX
                            Me.pIOrto.X = Me.pMdd.X
                            Me.pIOrto.Y = Me.pMdd.Y

                        Else
                            coppiaPunti(0) = New Point((e.X - (pOx + pDeltaX)) / pScalaX, pIOrto.Y)
                            Me.pMdd.X = (e.X - (pOx + pDeltaX)) / pScalaX
                            Me.pMdd.Y = pIOrto.Y
                            Me.pIOrto.X = Me.pMdd.X
                            Me.pIOrto.Y = Me.pMdd.Y
                        End If

                    Else
                        If mostraSnapMag Then
                            coppiaPunti(0) = New Point(centroSnapMag.X, centroSnapMag.Y)
                            Me.pMdd.X = centroSnapMag.X
                            Me.pMdd.Y = centroSnapMag.Y
                            Me.pIOrto.X = Me.pMdd.X
                            Me.pIOrto.Y = Me.pMdd.Y
                        Else
                            coppiaPunti(0) = New Point((e.X - (pOx + pDeltaX)) / pScalaX, (e.Y - (pOy + pDeltaY)) / pScalaX)
                            Me.pMdd.X = (e.X - (pOx + pDeltaX)) / pScalaX
                            Me.pMdd.Y = (e.Y - (pOy + pDeltaY)) / pScalaX
                            Me.pIOrto.X = Me.pMdd.X
                            Me.pIOrto.Y = Me.pMdd.Y

                        End If


                    End If
                    Me.pChiudi = True
                End If

            Else
                ' The first click of a wall snaps to the marked endpoint when one is shown, so
                ' walls can share corners exactly.
                If mostraSnapMag Then
                    ' snap svolto
                    Me.coppiaPunti(0) = New Point(centroSnapMag.X, centroSnapMag.Y)
                    Me.pMdd.X = centroSnapMag.X
                    Me.pMdd.Y = centroSnapMag.Y
                    Me.pIOrto.X = Me.pMdd.X
                    Me.pIOrto.Y = Me.pMdd.Y
                    Me.pChiudi = True
                Else

                    Me.coppiaPunti(0) = New Point((e.X - (pOx + pDeltaX)) / pScalaX, (e.Y - (pOy + pDeltaY)) / pScalaX)

                    Me.pMdd.X = (e.X - (pOx + pDeltaX)) / pScalaX
                    Me.pMdd.Y = (e.Y - (pOy + pDeltaY)) / pScalaX
                    Me.pIOrto.X = Me.pMdd.X
                    Me.pIOrto.Y = Me.pMdd.Y
                    Me.pChiudi = True
                End If

            End If

        End If

        PictureBox1.Refresh()
    End Sub

    ''' <summary>
    ''' Draws, in order: the earlier picture (overlay mode), the current picture, the start and end
    ''' crosses, the snap marker, the live preview with its length, then each stored wall with its
    ''' letter, the border and the compass rose. Screen position = pOx + pDeltaX + image coordinate
    ''' × pScalaX, plus the overlay offset: the inverse of the mouse conversions.
    ''' </summary>
    Private Sub PictureBox1_Paint(sender As Object, e As PaintEventArgs) Handles PictureBox1.Paint
        On Error Resume Next
        Dim x, y As Single
        Dim x0, y0 As Single
        Dim W, H As Single

        Dim sx, sy As Single

        ' Overlay offsets apply only in overlay mode; otherwise x0 and y0 stay 0.
        If CheckBox1.Checked Then
            sx = BMPDXPrima * pScalaX
            sy = BMPDyPrima * pScalaX
            x0 = BMPDX * pScalaX
            y0 = BMPDy * pScalaX
        End If


        Dim pen As Pen
        If (CheckBox1.Checked) Then
            If Not pImmaginePrima Is Nothing Then
                ' The picture is drawn centred on the image-space origin: an 800-pixel-wide
                ' picture at zoom 1, with no pan, starts 400 pixels left of pOx.
                x = pOx + pDeltaX - (pImmaginePrima.Width / 2) * pScalaX + sx
                y = pOy + pDeltaY - (pImmaginePrima.Height / 2) * pScalaX + sy
                W = pImmaginePrima.Width * pScalaX
                H = pImmaginePrima.Height * pScalaX
                If Not pImmaginePrima Is Nothing Then

                    Dim wrapMode As New System.Drawing.Imaging.ImageAttributes()
                    ' White is made transparent while drawing the earlier picture.
                    wrapMode.SetColorKey(Color.White, Color.White)

                    e.Graphics.DrawImage(pImmaginePrima, New Rectangle(x, y, W, H), 0, 0, pImmaginePrima.Width, pImmaginePrima.Height, System.Drawing.GraphicsUnit.Pixel, wrapMode)

                End If

            End If
        End If

        x = pOx + pDeltaX - (pW / 2) * pScalaX + x0
        y = pOy + pDeltaY - (pH / 2) * pScalaX + y0
        W = pW * pScalaX
        H = pH * pScalaX
        If Not pImmagine Is Nothing Then

            Dim wrapMode As New System.Drawing.Imaging.ImageAttributes()
            ' White in the current picture is transparent too, letting the earlier picture show
            ' through in overlay mode.
            wrapMode.SetColorKey(Color.White, Color.White)

            e.Graphics.DrawImage(pImmagine, New Rectangle(x, y, W, H), 0, 0, pW, pH, System.Drawing.GraphicsUnit.Pixel, wrapMode)

            'penna per creare la linea e il doppio filo
            pen = New Pen(Color.Red, 3)
            Dim d As Integer

            'croce per il segmento iniziale orizzontale
            d = 12
            Dim p0, p1 As PointF

            ' Cross at the moving end point. With ortho on, one coordinate is pinned to the
            ' anchor, so the cross sits where the click will store the point.
            If pMuu.X <> 0 And pMuu.Y <> 0 Then
                x = pOx + pDeltaX + pMuu.X * pScalaX + x0
                y = pOy + pDeltaY + pMuu.Y * pScalaX + y0
                If btnOrto.Checked Then

                    ' Anchor (100,100) and cursor (110,160) give True: a vertical wall at X 100.
                    vertOrizz = Math.Abs(pIOrto.X - pMuu.X) < Math.Abs(pIOrto.Y - pMuu.Y)

                    If vertOrizz Then
                        x = pOx + pDeltaX + pIOrto.X * pScalaX + x0
                    Else
                        y = pOy + pDeltaY + pIOrto.Y * pScalaX + y0

                    End If
                End If
                p0 = New PointF(x, y)
                e.Graphics.DrawLine(pen, x - d, y, x + d, y)
                e.Graphics.DrawLine(pen, x, y - d, x, y + d)

            End If


            If pMdd.X <> 0 And pMdd.Y <> 0 Then
                x = pOx + pDeltaX + pMdd.X * pScalaX + x0
                y = pOy + pDeltaY + pMdd.Y * pScalaX + y0
                p1 = New PointF(x, y)
                e.Graphics.DrawLine(pen, x - d, y, x + d, y)
                e.Graphics.DrawLine(pen, x, y - d, x, y + d)
            End If

            Dim penSnapMag As Pen = New Pen(Color.Gray, 1)
            Dim newX, newY As Single
            If mostraSnapMag Then
                newX = pOx + pDeltaX + centroSnapMag.X * pScalaX + x0
                newY = pOy + pDeltaY + centroSnapMag.Y * pScalaX + y0
                e.Graphics.DrawLine(penSnapMag, newX - 6, newY - 6, newX + 6, newY - 6)
                e.Graphics.DrawLine(penSnapMag, newX - 6, newY - 6, newX - 6, newY + 6)
                e.Graphics.DrawLine(penSnapMag, newX - 6, newY + 6, newX + 6, newY + 6)
                e.Graphics.DrawLine(penSnapMag, newX + 6, newY + 6, newX + 6, newY - 6)


            End If
            penSnapMag.Dispose()
            ' disegnamo la misurazione

            If pMuu.X <> 0 And pMuu.Y <> 0 And pMdd.X <> 0 And pMdd.Y <> 0 Then

                ' Preview line from the moving end (p0) to the start (p1).
                e.Graphics.DrawLine(pen, p0, p1)
                If pMisura = False Then

                    Dim strfmt As New StringFormat
                    Dim p2, p3 As Point
                    ' Both points have the same offset subtracted, which cancels in the distance,
                    ' so lunghezza is the image distance divided by pScala.
                    p2 = New Point(pMuu.X - (pOx + pDeltaX), pMuu.Y - (pOy + pDeltaY))
                    p3 = New Point(pMdd.X - (pOx + pDeltaX), pMdd.Y - (pOy + pDeltaY))
                    If btnOrto.Checked Then

                        If vertOrizz Then

                            p2.X = pIOrto.X - (pOx + pDeltaX)
                        Else

                            p2.Y = pIOrto.Y - (pOy + pDeltaY)

                        End If
                    End If
                    Dim lunghezza, dy, dx, radianti As Single


                    lunghezza = Math.Sqrt((p2.X - p3.X) ^ 2 + (p2.Y - p3.Y) ^ 2) / pScala
                    dy = Math.Abs(p0.Y - p1.Y)
                    dx = Math.Abs(p0.X - p1.X)
                    ' Slope in degrees, from 0 to 90. A vertical line makes dx 0, and Single
                    ' division then gives infinity, so Atan returns 90.
                    radianti = Math.Atan(dy / dx) * 180.0 / Math.PI
                    e.Graphics.TranslateTransform((p0.X + p1.X) / 2, (p0.Y + p1.Y) / 2)

                    strfmt.Alignment = StringAlignment.Center
                    Dim m As Short
                    ' The quadrant sets the sign of the rotation so the text runs along the line.
                    ' m and the arrow direction put the length on one side and the ESTERNO label
                    ' on the other, with the arrow pointing towards the label.
                    If p0.Y < p1.Y Then

                        If p0.X > p1.X Then

                            e.Graphics.RotateTransform(-Math.Abs(radianti))

                            strfmt.LineAlignment = StringAlignment.Far
                            disegnaFreccetta(pen, e.Graphics, True)
                            m = -1

                        Else

                            e.Graphics.RotateTransform(Math.Abs(radianti))

                            strfmt.LineAlignment = StringAlignment.Near
                            disegnaFreccetta(pen, e.Graphics)
                            m = 1

                        End If

                        If p0.X = p1.X Then

                            strfmt.LineAlignment = StringAlignment.Near

                        End If

                    Else

                        If p0.X > p1.X Then

                            e.Graphics.RotateTransform(Math.Abs(radianti))
                            strfmt.LineAlignment = StringAlignment.Far
                            disegnaFreccetta(pen, e.Graphics, True)
                            m = -1

                        Else

                            e.Graphics.RotateTransform(-Math.Abs(radianti))
                            strfmt.LineAlignment = StringAlignment.Near
                            disegnaFreccetta(pen, e.Graphics)
                            m = 1

                        End If

                        If p0.X = p1.X Then

                            strfmt.LineAlignment = StringAlignment.Near

                        End If

                    End If

                    Dim fontMisura As New Font("Tahoma", dimensioneTesto, FontStyle.Bold)
                    e.Graphics.DrawString(lunghezza.ToString("0.00") & " m", fontMisura, Brushes.Black, 0, -15 * m, strfmt)

                    e.Graphics.DrawString(My.Resources.IGs_ESTERNO, fontMisura, Brushes.Black, 0, 15 * m, strfmt)
                    fontMisura.Dispose()

                    e.Graphics.ResetTransform()
                    strfmt.Dispose()

                End If

            End If
        End If

        ' Stored walls are yellow when their grid row is selected and red otherwise. The previous
        ' pen is disposed before a new one is created.
        For Each kvp As KeyValuePair(Of String, Point()) In dictCoppiePunti

            If pen IsNot Nothing Then pen.Dispose()
            If SegmentoSelezionatoInGriglia(kvp.Key) Then
                pen = New Pen(Color.Yellow, 3)
            Else
                pen = New Pen(Color.Red, 3)
            End If

            Dim px0, py0, px1, py1 As Single

            ' Same mapping as the preview, including the overlay offset.
            px0 = pOx + pDeltaX + kvp.Value(0).X * pScalaX + x0
            px1 = pOx + pDeltaX + kvp.Value(1).X * pScalaX + x0
            py0 = pOy + pDeltaY + kvp.Value(0).Y * pScalaX + y0
            py1 = pOy + pDeltaY + kvp.Value(1).Y * pScalaX + y0

            e.Graphics.DrawLine(pen, px0, py0, px1, py1)

            Dim strfmt As New StringFormat
            Dim dx, dy As Single
            Dim lunghezza As Single
            dx = Math.Abs(kvp.Value(0).X - kvp.Value(1).X)
            dy = Math.Abs(kvp.Value(0).Y - kvp.Value(1).Y)
            lunghezza = Math.Sqrt((kvp.Value(0).X - kvp.Value(1).X) ^ 2 + (kvp.Value(0).Y - kvp.Value(1).Y) ^ 2) / pScala

            Dim deltaY, deltaX As Single
            deltaY = Math.Abs(py0 - py1)
            deltaX = Math.Abs(px0 - px1)
            Dim radianti As Single
            radianti = Math.Atan(deltaY / deltaX) * 180.0 / Math.PI
            e.Graphics.TranslateTransform((px0 + px1) / 2, (py0 + py1) / 2)

            strfmt.Alignment = StringAlignment.Center
            Dim m As Short

            ' Start and end swap roles compared with the preview, and the arrow inversion is
            ' flipped to match, so a stored wall keeps the arrow it showed while being drawn. The
            ' letter goes on the side opposite the arrow.
            If py0 < py1 Then
                If px0 > px1 Then
                    e.Graphics.RotateTransform(-Math.Abs(radianti))

                    strfmt.LineAlignment = StringAlignment.Far
                    disegnaFreccetta(pen, e.Graphics)
                    m = 1

                Else
                    e.Graphics.RotateTransform(Math.Abs(radianti))

                    strfmt.LineAlignment = StringAlignment.Near
                    disegnaFreccetta(pen, e.Graphics, True)
                    m = -1

                End If
                If px0 = px1 Then

                    strfmt.LineAlignment = StringAlignment.Near

                End If


            Else

                If px0 > px1 Then
                    e.Graphics.RotateTransform(Math.Abs(radianti))
                    strfmt.LineAlignment = StringAlignment.Far
                    disegnaFreccetta(pen, e.Graphics)
                    m = 1

                Else

                    e.Graphics.RotateTransform(-Math.Abs(radianti))

                    strfmt.LineAlignment = StringAlignment.Near
                    disegnaFreccetta(pen, e.Graphics, True)

                    m = -1

                End If

                If px0 = px1 Then
                    strfmt.LineAlignment = StringAlignment.Near

                End If

            End If
            ' Letters are drawn only while the show/hide text button is checked; dimensioneTesto
            ' sets their size.
            If btnMostraNascondiTesto.Checked Then
                Dim fontParete As New Font("Tahoma", dimensioneTesto, FontStyle.Bold)
                e.Graphics.DrawString(kvp.Key.Split("|")(0), fontParete, Brushes.Black, 0, -5 * m, strfmt)
                fontParete.Dispose()
            End If


            e.Graphics.ResetTransform()
            strfmt.Dispose()


        Next

        ' Silver border on the left and bottom edges.
        e.Graphics.DrawLine(Pens.Silver, 0, 0, 0, PictureBox1.Height - 1)
        e.Graphics.DrawLine(Pens.Silver, 0, PictureBox1.Height - 1, PictureBox1.Width - 1, PictureBox1.Height - 1)
        disegnaRosaDeiVenti(e.Graphics)
        pen.Dispose()

    End Sub
    ''' <summary>
    ''' Draws a 15-pixel arrow from the current origin along the local Y axis: downwards, or upwards
    ''' with inverti. Callers first translate and rotate to the segment midpoint, so the arrow
    ''' stands perpendicular to the segment.
    ''' </summary>
    Private Sub disegnaFreccetta(ByVal penna As Pen, ByRef grafica As Graphics, Optional inverti As Boolean = False)


        Dim k As Short

        If inverti Then
            k = -1
        Else
            k = 1

        End If
        grafica.DrawLine(penna, New Point(0, 0), New PointF(0, 15 * k))
        grafica.DrawLine(penna, New Point(0, 15 * k), New PointF(-4, 11 * k))
        grafica.DrawLine(penna, New Point(0, 15 * k), New PointF(4, 11 * k))

    End Sub
    ''' <summary>
    ''' Draws a north arrow 32 pixels in from the bottom-left corner of the picture box, rotated by
    ''' minus the orientation angle, then resets the transform.
    ''' </summary>
    Private Sub disegnaFrecciaNord(ByRef grafica As Graphics)
        Dim penna As System.Drawing.Pen = New System.Drawing.Pen(System.Drawing.Color.Black, 1.0!)
        Dim x, y As Single
        x = 32
        y = PictureBox1.Height - 32
        Dim angolo As Single = -Me.AngoloOrientamento
        grafica.TranslateTransform(x, y)
        grafica.RotateTransform(angolo)
        Dim strfmt As New StringFormat
        strfmt.Alignment = StringAlignment.Center
        strfmt.LineAlignment = StringAlignment.Center
        grafica.DrawLine(penna, New Point(0, -20), New Point(-4, 20))
        grafica.DrawLine(penna, New Point(0, -20), New Point(4, 20))
        grafica.DrawLine(penna, New Point(4, 20), New Point(0, 16))
        grafica.DrawLine(penna, New Point(-4, 20), New Point(0, 16))
        grafica.DrawString("N", New Font("Tahoma", 8, FontStyle.Bold), Brushes.Black, 0.6, -25, strfmt)
        grafica.ResetTransform()


        penna.Dispose()
        strfmt.Dispose()

    End Sub
    ''' <summary>
    ''' Draws a compass rose rotated by minus AngoloOrientamento. It is centred 50 pixels from the
    ''' left and 75 pixels above the control's bottom edge, and moves up by the description panel's
    ''' height when that panel is visible.
    ''' </summary>
    Private Sub disegnaRosaDeiVenti(ByRef grafica As Graphics)

        ' punto al centro della rosa dei venti


        grafica.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        Dim angoloRosa As Single
        angoloRosa = Me.AngoloOrientamento

        Dim x0, y0 As Single

        x0 = 0 + 10
        y0 = Me.Height - 80 - 35 - IIf(PanelDescrizione.Visible, PanelDescrizione.Height, 0)

        Dim p() As PointF = New PointF(2) {}
        Dim pNord() As PointF = New PointF(2) {}
        Dim stringa As String
        p(0) = New PointF(0, 0)
        p(1) = New PointF(5, -5)
        p(2) = New PointF(0, -30)

        stringa = "N"

        Dim strfmt As New StringFormat
        strfmt.Alignment = StringAlignment.Center
        strfmt.LineAlignment = StringAlignment.Far
        Dim i As Single = 0


        ' First pass: four filled half-points at 0, 90, 180 and 270 degrees, labelled N, E, S and
        ' O. Loop Until i > 359 stops after the fourth.
        Do
            grafica.ResetTransform()

            grafica.TranslateTransform(x0 + 40, y0 + 40)

            grafica.RotateTransform(i - angoloRosa)

            grafica.FillPolygon(Brushes.Gray, p)
            grafica.DrawPolygon(Pens.Gray, p)

            grafica.DrawString(stringa, New Font("Arial", 11, FontStyle.Bold, GraphicsUnit.Pixel), Brushes.Gray, p(2).X, p(2).Y, strfmt)

            If stringa = "N" Then
                stringa = "E"
            ElseIf stringa = "E" Then
                stringa = "S"
            ElseIf stringa = "S" Then
                stringa = "O"
            End If
            i += 90
        Loop Until i > 359
        ' for nord
        Dim j As Single = 0
        ' The second pass outlines the mirrored halves, so each point looks half filled and half
        ' hollow.
        Do
            p(0) = New PointF(0, 0)
            p(1) = New PointF(-5, -5)
            p(2) = New PointF(0, -30)

            grafica.ResetTransform()

            grafica.TranslateTransform(x0 + 40, y0 + 40)

            grafica.RotateTransform(j - angoloRosa)

            grafica.DrawPolygon(Pens.Gray, p)
            j += 90

        Loop Until j > 359

        grafica.ResetTransform()


    End Sub
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        gridSegmenti.Focus()
    End Sub

    ''' <summary>
    ''' Zooms by 1.2 per wheel notch, or by 1.025 with Ctrl held, keeping the image point under the
    ''' cursor fixed.
    ''' </summary>
    Private Sub PictureBox1_MouseWheel(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseWheel
        Dim deltaScala As Single
        If My.Computer.Keyboard.CtrlKeyDown Then
            ' 0.97560975… is 1/1.025, so one notch in and one out return to the same zoom.
            deltaScala = IIf(e.Delta > 0, 1.025, 0.9756097560975611)

        Else
            deltaScala = IIf(e.Delta > 0, 1.2, 1 / 1.2)

        End If


        Dim cx, cy, dx, dy As Single

        ' cx, cy is the image point under the cursor, and shifting the pan by cx × pScalaX × (1 −
        ' deltaScala) offsets the growth. For example, cx 100 with zoom going from 1 to 1.2 gives
        ' dx −20, and 100 × 1.2 − 20 keeps the point 100 pixels from the origin.
        cx = (e.X - pDeltaX - pOx) / pScalaX
        cy = (e.Y - pDeltaY - pOy) / pScalaX
        dx = cx * pScalaX * (1 - deltaScala)
        dy = cy * pScalaX * (1 - deltaScala)

        pScalaX *= deltaScala

        pDeltaX += dx
        pDeltaY += dy

        PictureBox1.Invalidate()
    End Sub

    ''' <summary>
    ''' The toolbar is shown only in overlay mode, the same mode in which Paint adds the picture
    ''' offsets.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        ToolStrip1.Visible = CheckBox1.Checked
        PictureBox1.Invalidate()

    End Sub
    Private Sub btnElimina_Click(sender As Object, e As EventArgs) Handles btnElimina.Click

        Me.cancellaRigaSelezionata()


    End Sub
    ''' <summary>
    ''' Deletes the wall in the grid's current row after confirmation; the header row (index 0 or
    ''' less) is refused with a message. The grid is then rebuilt. The letter counter is left as it
    ''' is, so the next wall still takes the next new letter.
    ''' </summary>
    Public Sub cancellaRigaSelezionata()
        Dim riga As Integer
        riga = Me.gridSegmenti.CurrentCell.RowIndex
        If riga <= 0 Then
            MsgBox(My.Resources.Seleziona_una_parete_da_cancellare, MsgBoxStyle.Question Or MsgBoxStyle.OkOnly, My.Resources.attendere)
            Exit Sub
        End If
        Dim Risp As MsgBoxResult
        Risp = MsgBox(My.Resources.Vuoi_cancellare_la_parete_selezionata_, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, My.Resources.Attenzione)
        If Risp <> MsgBoxResult.Yes Then Exit Sub

        Dim nomeSegmento = Me.gridSegmenti.Item(riga, 0).Text
        Dim keySegmento As String
        keySegmento = ""
        ' The "|" after the name stops "A" from matching "AB|…".
        For Each key In dictCoppiePunti.Keys
            If key.StartsWith(nomeSegmento & "|") Then
                keySegmento = key
                Exit For
            End If
        Next
        ' If no key matched, keySegmento is empty and Remove just returns False.
        dictCoppiePunti.Remove(keySegmento)
        creaTabella()
        Me.pMdd = New Point(0, 0)
        Me.pMuu = New Point(0, 0)

        Me.PictureBox1.Invalidate()
        PictureBox1.Refresh()
    End Sub
    Private Sub pulisciGriglia()
        Me.gridSegmenti.RowCount = 0
        Me.gridSegmenti.Refresh()
    End Sub

    Private Sub btnOrto_Click(sender As Object, e As EventArgs) Handles btnOrto.Click
        Me.lblDescrizioneComando.Text = My.Resources.Attiva_disattiva_lo_snap_ortogonale_per_il_disegno_delle_linee

        toggleBtnOrto()

        Me.PanelDescrizione.Visible = True
    End Sub

    ''' <summary>
    ''' Appends a row from a "letter|length" key: the letter as row header, the length as editable
    ''' text, and the orientation code as static text.
    ''' </summary>
    Private Sub aggiungiRiga(testo As String, orientamento As String)

        Me.gridSegmenti.RowCount += 1
        Me.gridSegmenti.Item(Me.gridSegmenti.RowCount, 0).Text = testo.Split("|")(0)
        Me.gridSegmenti.Item(Me.gridSegmenti.RowCount, 0).CellType = "Header"
        Me.gridSegmenti.Item(Me.gridSegmenti.RowCount, 0).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center

        Me.gridSegmenti.Item(Me.gridSegmenti.RowCount, 1).Text = testo.Split("|")(1)
        Me.gridSegmenti.Item(Me.gridSegmenti.RowCount, 1).CellType = "TextBox"
        Me.gridSegmenti.Item(Me.gridSegmenti.RowCount, 1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        Me.gridSegmenti.Item(Me.gridSegmenti.RowCount, 1).BorderMargins.Right = 10
        Me.gridSegmenti.Item(Me.gridSegmenti.RowCount, 2).Text = orientamento
        Me.gridSegmenti.Item(Me.gridSegmenti.RowCount, 2).CellType = "Static"
        Me.gridSegmenti.Item(Me.gridSegmenti.RowCount, 2).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center


    End Sub

    ''' <summary>
    ''' Rebuilds the grid from the dictionary in its enumeration order. The north vector is
    ''' refreshed first because the orientation column depends on it.
    ''' </summary>
    Private Sub creaTabella()
        pulisciGriglia()
        Me.calcolaVettoreNord()
        For Each kvp As KeyValuePair(Of String, Point()) In dictCoppiePunti
            Me.aggiungiRiga(kvp.Key, dammiStringaOrientamento(kvp))

        Next
        Me.gridSegmenti.Refresh()
    End Sub

    ''' <summary>
    ''' Runs after a length cell is edited. The wall is re-keyed with the typed length, periods
    ''' turned into commas, and keeps its points, so dammiDati then sums the typed length instead of
    ''' the measured one.
    ''' </summary>
    Private Sub gridSegmenti_CurrentCellEditingComplete(sender As Object, e As EventArgs) Handles gridSegmenti.CurrentCellEditingComplete

        On Error Resume Next


        Dim riga As Integer
        riga = Me.gridSegmenti.CurrentCell.RowIndex
        If riga <= 0 Then Exit Sub

        ' Val reads the number after commas become periods: "0,5" passes as 0.5, while "0" or an
        ' empty cell is rejected and the cell is selected again.
        If Val(Me.gridSegmenti.Item(riga, 1).Text.Replace(",", ".")) <= 0 Then
            MsgBox("Il valore inserito non è accettabile", MsgBoxStyle.Information, My.Resources.Attenzione)
            Me.gridSegmenti.CurrentCell.MoveTo(riga, 1)
            Exit Sub
        End If
        ' trovo la chiave della muraglia

        Dim nomeSegmento = Me.gridSegmenti.Item(riga, 0).Text
        Dim keySegmento As String
        Dim coppiaPuntiTemp As Point()
        keySegmento = ""
        For Each key In dictCoppiePunti.Keys
            If key.StartsWith(nomeSegmento & "|") Then
                keySegmento = key
                Exit For
            End If
        Next
        ' Dictionary keys can't be changed, so the entry is removed and added again under the new
        ' key.
        coppiaPuntiTemp = dictCoppiePunti(keySegmento)
        dictCoppiePunti.Remove(keySegmento)
        Dim valoreLunghezza As String
        valoreLunghezza = Me.gridSegmenti.Item(riga, 1).Text.Replace(".", ",")
        If valoreLunghezza = "" Then valoreLunghezza = "0"
        dictCoppiePunti.Add(nomeSegmento & "|" & valoreLunghezza, coppiaPuntiTemp)

        PictureBox1.Invalidate()
        PictureBox1.Refresh()
        creaTabella()
    End Sub


    ''' <summary>
    ''' Rotates (0,1) counter-clockwise by AngoloOrientamento: 0° gives (0,1), and 90° gives about
    ''' (−1,0).
    ''' </summary>
    Private Sub calcolaVettoreNord()
        Dim dx As Single
        Dim dy As Single
        dx = 0
        dy = 1
        Dim AngRad As Single
        Dim dxr As Single
        Dim dyr As Single
        AngRad = Me.AngoloOrientamento * Math.PI / 180

        dxr = dx * Math.Cos(AngRad) - dy * Math.Sin(AngRad)
        dyr = dx * Math.Sin(AngRad) + dy * Math.Cos(AngRad)


        Me.vettNord = New WW.Math.Vector2D(dxr, dyr)
    End Sub
    ''' <summary>
    ''' Writes the total wall length per orientation into Wizard.L, where indexes 0 to 7 are N, NE,
    ''' E, SE, S, SW, W and NW. With no walls it returns False and leaves L untouched. Lengths come
    ''' from the keys, so grid edits are included; walls whose orientation is "-" add nothing.
    ''' </summary>
    Public Function dammiDati() As Boolean
        If Me.dictCoppiePunti.Count = 0 Then
            Return False
        End If
        Me.calcolaVettoreNord()
        For i = 0 To 7
            Archivi.ClGlobal.prog.Wizard.L(i) = 0
        Next
        For Each kvp As KeyValuePair(Of String, Point()) In dictCoppiePunti

            Dim p1, p2 As WW.Math.Point2D
            ' Y is negated, so up on screen becomes +Y and north (0,1) points up when the angle is
            ' 0.
            p1 = New WW.Math.Point2D(kvp.Value(0).X, -kvp.Value(0).Y)
            p2 = New WW.Math.Point2D(kvp.Value(1).X, -kvp.Value(1).Y)
            Dim w1, w2 As WW.Math.Vector2D
            ' w2 is the left-hand normal of the start-to-end direction, and it decides the
            ' orientation: a wall drawn left to right on screen has w2 (0,1), pointing up.
            CreaGangli(p1, p2, 0.1, w1, w2)

            Select Case Me.GetOrientazione(w2)
                Case "N"
                    ' Val needs a period, so the key's comma is swapped first: "3,20" gives 3.2.
                    Archivi.ClGlobal.prog.Wizard.L(0) += Val(kvp.Key.Split("|")(1).Replace(",", "."))
                Case "NE"
                    Archivi.ClGlobal.prog.Wizard.L(1) += Val(kvp.Key.Split("|")(1).Replace(",", "."))
                Case "E"
                    Archivi.ClGlobal.prog.Wizard.L(2) += Val(kvp.Key.Split("|")(1).Replace(",", "."))
                Case "SE"
                    Archivi.ClGlobal.prog.Wizard.L(3) += Val(kvp.Key.Split("|")(1).Replace(",", "."))
                Case "S"
                    Archivi.ClGlobal.prog.Wizard.L(4) += Val(kvp.Key.Split("|")(1).Replace(",", "."))
                Case "SW"
                    Archivi.ClGlobal.prog.Wizard.L(5) += Val(kvp.Key.Split("|")(1).Replace(",", "."))
                Case "W"
                    Archivi.ClGlobal.prog.Wizard.L(6) += Val(kvp.Key.Split("|")(1).Replace(",", "."))
                Case "NW"
                    Archivi.ClGlobal.prog.Wizard.L(7) += Val(kvp.Key.Split("|")(1).Replace(",", "."))
            End Select

        Next

        Return True
    End Function
    ''' <summary>
    ''' Same normal computation as dammiDati, returning the orientation code shown in the grid's OR
    ''' column.
    ''' </summary>
    Private Function dammiStringaOrientamento(kvp As KeyValuePair(Of String, Point())) As String
        Dim p1, p2 As WW.Math.Point2D
        p1 = New WW.Math.Point2D(kvp.Value(0).X, -kvp.Value(0).Y)
        p2 = New WW.Math.Point2D(kvp.Value(1).X, -kvp.Value(1).Y)
        Dim w1, w2 As WW.Math.Vector2D
        CreaGangli(p1, p2, 0.1, w1, w2)
        Return Me.GetOrientazione(w2)
    End Function
    ''' <summary>
    ''' Maps the angle between the outward normal and north to one of eight codes. Positive angles
    ''' are tested against 55-degree windows stepped by 45 from [−27.5, 27.5], and the first match
    ''' wins: 20 gives N, 30 NE, 170 S. Negative angles become −(angle + 180) and step downwards:
    ''' −10 becomes −170 (N), −90 gives W, −45 becomes −135 (NW). Exactly 0 is N; anything unmatched
    ''' returns "-".
    ''' </summary>
    Private Function GetOrientazione(VersoreEsterno As WW.Math.Vector2D) As String
        On Error Resume Next

        Dim angolo As Single
        angolo = WW.Math.Vector2D.GetAngle(VersoreEsterno, Me.vettNord) * 180.0 / Math.PI
        Dim delta, l As Single
        delta = -27.5
        l = 27.5
        If angolo > 0 Then
            If (angolo >= delta And angolo <= l) Then
                Return "N"
            Else
                delta += 45
                l += 45
                If (angolo >= delta And angolo <= l) Then
                    Return "NE"
                Else
                    delta += 45
                    l += 45
                    If (angolo >= delta And angolo <= l) Then
                        Return "E"
                    Else
                        delta += 45
                        l += 45
                        If (angolo >= delta And angolo <= l) Then
                            Return "SE"
                        Else
                            delta += 45
                            l += 45
                            If (angolo >= delta And angolo <= l) Then
                                Return "S"
                            End If
                        End If
                    End If
                End If
            End If

        ElseIf angolo < 0 Then
            angolo += 180
            angolo = -angolo
            If (angolo >= delta And angolo <= l) Then
                Return "S"
            Else
                delta -= 45
                l -= 45
                If (angolo >= delta And angolo <= l) Then
                    Return "SW"
                Else
                    delta -= 45
                    l -= 45
                    If (angolo >= delta And angolo <= l) Then
                        Return "W"
                    Else
                        delta -= 45
                        l -= 45
                        If (angolo >= delta And angolo <= l) Then
                            Return "NW"
                        Else
                            delta -= 45
                            l -= 45
                            If (angolo >= delta And angolo <= l) Then
                                Return "N"
                            End If
                        End If
                    End If
                End If
            End If
        Else
            Return "N"
        End If
        Return "-"
    End Function
    ''' <summary>
    ''' From the segment's unit direction u, computes both normals: w1 = (uy, −ux) on the right and
    ''' w2 = (−uy, ux) on the left. p1 and p2 are overwritten through ByRef with points deltaInMetri
    ''' either side of the midpoint. For example, (0,0) to (10,0) gives w2 (0,1), p1 (5,−0.1) and p2
    ''' (5,0.1).
    ''' </summary>
    Public Sub CreaGangli(ByRef p1 As WW.Math.Point2D, ByRef p2 As WW.Math.Point2D, deltaInMetri As Single, ByRef w1 As WW.Math.Vector2D, ByRef w2 As WW.Math.Vector2D)
        ' per calcolare i gangli prendo centro del segmento e i suo perpendicolare per il centro
        On Error Resume Next
        Dim Pb As WW.Math.Point2D
        Pb = GetBaricentro(p1, p2)
        Dim dy, dx As Single
        dx = -Versore_Dx(p1, p2)
        dy = Versore_Dy(p1, p2)

        ' ora il versore può renderci l'offset dal centro in metri

        p1 = New WW.Math.Point2D(Pb.X + dy * deltaInMetri, Pb.Y + dx * deltaInMetri)
        p2 = New WW.Math.Point2D(Pb.X - dy * deltaInMetri, Pb.Y - dx * deltaInMetri)

        w1 = New WW.Math.Vector2D(dy, dx)
        w2 = New WW.Math.Vector2D(-dy, -dx)
    End Sub
    ''' <summary>
    ''' After confirmation, clears walls and picture and requires a new calibration, and names
    ''' restart at "A". Zoom, pan and north angle are left as they are.
    ''' </summary>
    Private Sub btnNuovo_Click(sender As Object, e As EventArgs) Handles btnNuovo.Click


        Dim i As MsgBoxResult
        i = MsgBox(My.Resources.Vuoi_cancellare_tutti_i_muri_tracciati_, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, My.Resources.Attenzione)
        If i = MsgBoxResult.Yes Then
            Me.dictCoppiePunti.Clear()
            Me.pScala = 1.0
            ScalaSettata = False
            pMisura = True

            Me.pMisurare = 0
            Me.progressivoLettera = 0
            Me.progressivoLettera2 = -1
            pNomeFile = ""
            pImmagine = Nothing
            creaTabella()
            PictureBox1.Invalidate()
            PictureBox1.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' X component of the unit vector from Pa to Pb, or 0 when the points coincide. (0,0) to (3,4)
    ''' gives 0.6, and Versore_Dy gives 0.8.
    ''' </summary>
    Public Function Versore_Dx(ByVal Pa As WW.Math.Point2D, ByVal Pb As WW.Math.Point2D) As Single
        On Error Resume Next

        Dim x1, y1, x2, y2 As Single

        Dim deltaQ As Single
        x1 = Pa.X : y1 = Pa.Y
        x2 = Pb.X : y2 = Pb.Y

        deltaQ = Math.Sqrt(((x1 - x2) ^ 2 + (y1 - y2) ^ 2))
        If deltaQ = 0 Then
            Return 0
        End If

        Return (x2 - x1) / deltaQ

    End Function
    Public Function Versore_Dy(ByVal Pa As WW.Math.Point2D, ByVal Pb As WW.Math.Point2D) As Single
        On Error Resume Next

        Dim x1, y1, x2, y2 As Single
        Dim deltaQ As Single
        x1 = Pa.X : y1 = Pa.Y
        x2 = Pb.X : y2 = Pb.Y

        deltaQ = Math.Sqrt(((x1 - x2) ^ 2 + (y1 - y2) ^ 2))
        If deltaQ = 0 Then
            Return 0

        End If

        Return (y2 - y1) / deltaQ

    End Function
    Public Function GetBaricentro(ByVal Pa As WW.Math.Point2D, ByVal Pb As WW.Math.Point2D) As WW.Math.Point2D
        Dim b As WW.Math.Point2D
        b = New WW.Math.Point2D((Pa.X + Pb.X) / 2, (Pa.Y + Pb.Y) / 2)
        Return b
    End Function
    ''' <summary>
    ''' Handles SplitterMoved: it reapplies the column widths so the length column fills the panel.
    ''' </summary>
    Private Sub SplitContainer1_Resize(sender As Object, e As EventArgs) Handles SplitContainer1.SplitterMoved

        Me.gridSegmenti.ColWidths(0) = 50
        Me.gridSegmenti.ColWidths(2) = 30
        Me.gridSegmenti.ColWidths(1) = SplitContainer1.Panel2.Width - Me.gridSegmenti.ColWidths(0) - Me.gridSegmenti.ColWidths(2) - 4 - IIf(Me.gridSegmenti.VScroll, System.Windows.Forms.SystemInformation.VerticalScrollBarWidth, 0)

    End Sub

    ''' <summary>
    ''' Recomputes the length column when the vertical scrollbar appears or disappears.
    ''' </summary>
    Private Sub gridSegmenti_ScrollbarsVisibleChanged(sender As Object, e As EventArgs) Handles gridSegmenti.ScrollbarsVisibleChanged

        Me.gridSegmenti.ColWidths(1) = SplitContainer1.Panel2.Width - Me.gridSegmenti.ColWidths(0) - Me.gridSegmenti.ColWidths(2) - 4 - IIf(Me.gridSegmenti.VScroll, System.Windows.Forms.SystemInformation.VerticalScrollBarWidth, 0)

    End Sub
    Public Sub toggleBtnOrto()
        Me.btnOrto.Checked = Not Me.btnOrto.Checked
    End Sub
    ''' <summary>
    ''' Copies walls, scale and north angle into the wizard and stores the picture as a base64 PNG,
    ''' or an empty string when there is none. It then saves the project.
    ''' </summary>
    Public Sub registra()

        With Archivi.ClGlobal.prog.Wizard
            .dictCoppiePunti = Me.dictCoppiePunti

            .scala = Me.Scala
            .angoloNord = Me.AngoloOrientamento
            If pNomeFile <> "" Then
                .immaginePiantina = ConvertImageToBase64String(Immagini.CaricaImmagine(pNomeFile))
            Else
                .immaginePiantina = ""

            End If
        End With
        Archivi.ClGlobal.prog.Salva(False)
    End Sub
    ''' <summary>
    ''' Loads walls, scale and north angle from the wizard; stored walls imply a calibrated scale,
    ''' so calibration is skipped. A stored picture is decoded and written as
    ''' ImgPiantinaAPESmart.png in the temp folder, replacing an earlier file, then loaded through
    ''' Aggiorna, so pFolderTemp must already be set. The grid is rebuilt at the end.
    ''' </summary>
    Public Sub mostra()

        With Archivi.ClGlobal.prog.Wizard
            Me.dictCoppiePunti = .dictCoppiePunti

            Me.Scala = .scala
            Me.AngoloOrientamento = .angoloNord
            If Archivi.ClGlobal.prog.Wizard.dictCoppiePunti.Count > 0 Then
                Me.pScalaSettata = True
                Me.pMisura = False


            End If
            If Archivi.ClGlobal.prog.Wizard.immaginePiantina <> "" Then
                Dim percorso As String
                percorso = System.IO.Path.Combine(pFolderTemp, "ImgPiantinaAPESmart.png")
                If IO.File.Exists(percorso) Then IO.File.Delete(percorso)
                Using imgPiantina As Image = Me.convertBase64StringToImage(Archivi.ClGlobal.prog.Wizard.immaginePiantina)
                    imgPiantina.Save(percorso, Imaging.ImageFormat.Png)
                End Using
                pNomeFile = percorso
                Aggiorna()
            End If


        End With
        creaTabella()

    End Sub

    ''' <summary>
    ''' The three mode buttons exclude one another. MouseMove and MouseUp read btnSelezione and
    ''' btnPoliLinea to decide what a click does.
    ''' </summary>
    Private Sub btnSelezione_Click(sender As Object, e As EventArgs) Handles btnSelezione.Click
        Me.lblDescrizioneComando.Text = My.Resources.Seleziona_con_il_tasto_sinistro_del_mouse_un_segmento_
        PictureBox1.Cursor = Cursors.Arrow
        btnLinea.Checked = False
        btnSelezione.Checked = True
        btnPoliLinea.Checked = False
        Me.PanelDescrizione.Visible = True
    End Sub

    ''' <summary>
    ''' In line mode each wall takes two clicks, since MouseUp chains walls only in polyline mode.
    ''' </summary>
    Private Sub btnLinea_Click(sender As Object, e As EventArgs) Handles btnLinea.Click
        Me.lblDescrizioneComando.Text = My.Resources.Traccia_una_linea_sul_disegno__con_il_tasto_sinistro_

        PictureBox1.Cursor = Cursors.Cross
        btnLinea.Checked = True
        btnSelezione.Checked = False
        btnPoliLinea.Checked = False
        Me.PanelDescrizione.Visible = True
    End Sub

    Private Sub btnPoliLinea_Click(sender As Object, e As EventArgs) Handles btnPoliLinea.Click
        Me.lblDescrizioneComando.Text = My.Resources.Traccia_una_polilinea_sul_disegno__con_il_tasto_sinistro_

        PictureBox1.Cursor = Cursors.Cross
        btnLinea.Checked = False
        btnSelezione.Checked = False
        btnPoliLinea.Checked = True
        Me.PanelDescrizione.Visible = True
    End Sub
    Public Function hoDisegnato() As Boolean
        Return dictCoppiePunti.Count > 0
    End Function


    ''' <summary>
    ''' The north angle accepts digits, comma, period and minus, so negative angles can be typed.
    ''' </summary>
    Private Sub txtAngoloNord_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtAngoloNord.KeyPress
        If Not Char.IsDigit(e.KeyChar) And
            Not Char.IsControl(e.KeyChar) And
            e.KeyChar <> "," And e.KeyChar <> "." And e.KeyChar <> "-" Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Length cells accept digits and separators but no minus sign; zero is rejected later, in
    ''' CurrentCellEditingComplete.
    ''' </summary>
    Private Sub gridSegmenti_KeyPress(sender As Object, e As KeyPressEventArgs) Handles gridSegmenti.CurrentCellKeyPress
        If Not Char.IsDigit(e.KeyChar) And
             Not Char.IsControl(e.KeyChar) And
             e.KeyChar <> "," And e.KeyChar <> "." Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Resets zoom and pan; the picture offsets BMPDX and BMPDy are kept.
    ''' </summary>
    Private Sub btnZoomTutto_Click(sender As Object, e As EventArgs) Handles btnZoomTutto.Click
        pScalaX = 1
        pDeltaX = 0
        pDeltaY = 0
        PictureBox1.Invalidate()
        PictureBox1.Refresh()
    End Sub

    ''' <summary>
    ''' Marks Delete as handled when the current row is the header row (index 0 or less).
    ''' </summary>
    Private Sub gridSegmenti_CurrentCellKeyDown(sender As Object, e As KeyEventArgs) Handles gridSegmenti.CurrentCellKeyDown
        If e.KeyCode = Keys.Delete Or e.KeyCode = Keys.Cancel Then
            If gridSegmenti.CurrentCell.RowIndex <= 0 Then
                e.Handled = True
            End If

        End If
    End Sub

    ''' <summary>
    ''' A right click drops the pending start point.
    ''' </summary>
    Private Sub PictureBox1_MouseClick(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            annullaInserimento()
        End If
    End Sub
    ''' <summary>
    ''' Drops the pending start point and preview, so the next left click starts a new wall, or a
    ''' new calibration line while pMisura is set. Stored walls are untouched.
    ''' </summary>
    Public Sub annullaInserimento()
        Me.pMdd = New Point(0, 0)
        Me.pMuu = New Point(0, 0)
        Me.pChiudi = False
        PictureBox1.Invalidate()
        PictureBox1.Refresh()

    End Sub

    ''' <summary>
    ''' Repaints so the wall of the selected row turns yellow.
    ''' </summary>
    Private Sub gridSegmenti_CurrentCellActivated(sender As Object, e As EventArgs) Handles gridSegmenti.CurrentCellActivated


        PictureBox1.Invalidate()
        PictureBox1.Refresh()
    End Sub

    ''' <summary>
    ''' Val reads the leading number after commas become periods, and text it can't read gives 0.
    ''' The compass repaints at once, while the OR column changes at the next creaTabella.
    ''' </summary>
    Private Sub txtAngoloNord_TextChanged(sender As Object, e As EventArgs) Handles txtAngoloNord.TextChanged
        AngoloOrientamento = Val(Me.txtAngoloNord.Text.Replace(",", "."))
        PictureBox1.Invalidate()
        PictureBox1.Refresh()
    End Sub

    Private Sub btnMostraNascondiTesto_Click(sender As Object, e As EventArgs) Handles btnMostraNascondiTesto.Click
        toggleBtnTesto()
    End Sub
    Private Sub toggleBtnTesto()
        Me.btnMostraNascondiTesto.Checked = Not Me.btnMostraNascondiTesto.Checked
        PictureBox1.Invalidate()
        PictureBox1.Refresh()

    End Sub

    ''' <summary>
    ''' The size applies to both the measurement labels and the wall letters.
    ''' </summary>
    Private Sub btnAumentaFont_Click(sender As Object, e As EventArgs) Handles btnAumentaFont.Click
        dimensioneTesto += 1
        PictureBox1.Invalidate()
        PictureBox1.Refresh()
    End Sub

    Private Sub btnDiminuisciFont_Click(sender As Object, e As EventArgs) Handles btnDiminuisciFont.Click
        dimensioneTesto -= 1
        PictureBox1.Invalidate()
        PictureBox1.Refresh()
    End Sub
    ''' <summary>
    ''' Shows or hides the grid panel.
    ''' </summary>
    Private Sub ButtonX1_Click(sender As Object, e As EventArgs) Handles ButtonX1.Click
        If SplitContainer1.Panel2Collapsed = True Then
            SplitContainer1.Panel2Collapsed = False
        Else
            SplitContainer1.Panel2Collapsed = True
        End If

    End Sub

    Private Sub PanelDescrizione_Paint(sender As Object, e As PaintEventArgs) Handles PanelDescrizione.Paint
        ' virtualeFI 12642
        e.Graphics.DrawLine(Pens.Silver, 0, Me.PanelDescrizione.Height - 1, Me.PanelDescrizione.Width - 1, Me.PanelDescrizione.Height - 1)
        e.Graphics.DrawLine(Pens.Silver, 0, 0, 0, Me.PanelDescrizione.Height - 1)
    End Sub

    Private Sub PanelGriglia_Paint(sender As Object, e As PaintEventArgs) Handles PanelGriglia.Paint
        ' virtualeFI 12642
        e.Graphics.DrawLine(Pens.Silver, 0, Me.PanelGriglia.Height - 1, Me.PanelGriglia.Width - 1, Me.PanelGriglia.Height - 1)
        e.Graphics.DrawLine(Pens.Silver, Me.PanelGriglia.Width - 1, 0, Me.PanelGriglia.Width - 1, Me.PanelGriglia.Height - 1)
    End Sub

    ''' <summary>
    ''' Any click on the toolbar hides the command description panel.
    ''' </summary>
    Private Sub ToolStrip1_Click(sender As Object, e As EventArgs) Handles ToolStrip1.Click
        PanelDescrizione.Visible = False
    End Sub

    Private Sub SplitContainer1_Paint(sender As Object, e As PaintEventArgs) Handles SplitContainer1.Paint
        e.Graphics.DrawLine(Pens.Silver, 0, Me.SplitContainer1.Height - 1, Me.SplitContainer1.Width - 1, Me.SplitContainer1.Height - 1)

    End Sub

    Private Sub btnZoomPiu_Click(sender As Object, e As EventArgs) Handles btnZoomPiu.Click
        pScalaX *= 1.2
        PictureBox1.Invalidate()
        PictureBox1.Refresh()
    End Sub

    Private Sub btnZoomMeno_Click(sender As Object, e As EventArgs) Handles btnZoomMeno.Click

        pScalaX *= (1.0 / 1.2)
        PictureBox1.Invalidate()
        PictureBox1.Refresh()
    End Sub

    ''' <summary>
    ''' Encodes the picture as PNG bytes and returns them as base64, the form in which registra
    ''' stores it.
    ''' </summary>
    Public Function ConvertImageToBase64String(ByVal img As System.Drawing.Image) As String
        Using ms As New System.IO.MemoryStream()
            img.Save(ms, System.Drawing.Imaging.ImageFormat.Png)
            Dim ImageBytesArray As Byte() = ms.ToArray()
            Return System.Convert.ToBase64String(ImageBytesArray)
        End Using
    End Function
    ''' <summary>
    ''' The MemoryStream is left open because an Image made by Image.FromStream needs its stream for
    ''' as long as the image lives; mostra disposes the image after saving it.
    ''' </summary>
    Private Function convertBase64StringToImage(ByVal base64 As String) As Image
        Dim ImageBytesArray As Byte() = System.Convert.FromBase64String(base64)
        Dim ms As New System.IO.MemoryStream(ImageBytesArray)
        Dim img As Image = System.Drawing.Image.FromStream(ms)
        Return img
    End Function

    ''' <summary>
    ''' Writes the picture path and the walls to IGSemplificato_DATI.xml in the global temp folder
    ''' through WriteXml; errors are passed over.
    ''' </summary>
    Private Sub salvaXML()
        On Error Resume Next
        Dim nomeFileXML As String
        ' Gestisco XML
        nomeFileXML = "IGSemplificato_DATI.xml"
        Dim tx As New System.IO.StreamWriter(System.IO.Path.Combine(Archivi.ClGlobal.folderTemp, nomeFileXML))
        Dim XMLGrafica As New System.Xml.XmlTextWriter(tx)
        WriteXml(XMLGrafica)
        XMLGrafica.Close()
        tx.Close()
    End Sub
    ''' <summary>
    ''' Reads that file back through ReadXml when it exists, and does nothing otherwise. XmlResolver
    ''' is set to Nothing, so no external resources are fetched.
    ''' </summary>
    Public Sub CaricaXML()

        On Error Resume Next
        Dim nomeFileXML As String
        nomeFileXML = "IGSemplificato_DATI.xml"


        Dim percorso As String
        percorso = System.IO.Path.Combine(Archivi.ClGlobal.folderTemp, nomeFileXML)
        Dim infoFile As New System.IO.FileInfo(percorso)
        If Not infoFile.Exists Then

        Else

            Dim sr As New System.IO.StreamReader(percorso)
            Dim XMLGrafica As New System.Xml.XmlTextReader(sr)
            XMLGrafica.XmlResolver = Nothing
            ReadXml(XMLGrafica)
            XMLGrafica.Close()
            sr.Close()
        End If


    End Sub

    ''' <summary>
    ''' Replaces the walls with those in the file. Elements must come in the order WriteXml writes
    ''' them; ImmagineSfondo is optional, and an index whose element is not at the reader's position
    ''' is skipped. Each text is "key#x0#y0#x1#y1": "A|3,20#10#20#130#20" gives key "A|3,20" with
    ''' points (10,20) and (130,20).
    ''' </summary>
    Private Sub ReadXml(ByVal reader As System.Xml.XmlReader)
        On Error Resume Next

        dictCoppiePunti.Clear()

        reader.ReadStartElement("IGSemplificato")
        If reader.Name = "ImmagineSfondo" Then
            pNomeFile = reader.ReadElementString("ImmagineSfondo")
        End If

        reader.ReadStartElement("lineeTracciate")
        Dim num As Integer = 0
        If reader.Name = "numLineeTracciate" Then
            num = Val(reader.ReadElementString("numLineeTracciate"))
        End If
        For i = 0 To num - 1
            If reader.Name = "linea" & i.ToString Then
                Dim linea As String = reader.ReadElementString("linea" & i.ToString)
                Dim k As String
                Dim x0, y0, x1, y1 As Integer
                k = linea.Split("#")(0)
                x0 = linea.Split("#")(1)
                y0 = linea.Split("#")(2)
                x1 = linea.Split("#")(3)
                y1 = linea.Split("#")(4)
                Dim coppiaPunti(1) As Point
                coppiaPunti(0) = New Point(x0, y0)
                coppiaPunti(1) = New Point(x1, y1)
                dictCoppiePunti.Add(k, coppiaPunti)
            End If

        Next
        reader.ReadEndElement()

        reader.ReadEndElement()

    End Sub
    ''' <summary>
    ''' Writes an IGSemplificato element holding ImmagineSfondo and a lineeTracciate block, which
    ''' contains numLineeTracciate and one element per wall named linea0, linea1 and so on, in
    ''' dictionary order. Str formats numbers with a period and a leading space for non-negative
    ''' values: Str(12) gives " 12".
    ''' </summary>
    Private Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
        On Error Resume Next

        writer.WriteStartDocument()
        writer.WriteStartElement("IGSemplificato")
        writer.WriteElementString("ImmagineSfondo", pNomeFile)
        writer.WriteStartElement("lineeTracciate")
        Dim num As Integer = 0
        writer.WriteElementString("numLineeTracciate", Str(dictCoppiePunti.Count))

        For Each kvp As KeyValuePair(Of String, Point()) In dictCoppiePunti

            writer.WriteElementString("linea" & num.ToString, kvp.Key & "#" & Str(kvp.Value(0).X) & "#" & Str(kvp.Value(0).Y) & "#" & Str(kvp.Value(1).X) & "#" & Str(kvp.Value(1).Y))
            num += 1

        Next
        writer.WriteEndElement()

        writer.WriteEndElement()

    End Sub

End Class

' Holds helper members of the Designer2D user control: legacy calls that queue DXF lines and
' texts, export of the drawing to WMF and JPEG, grid snapping and coordinate conversion, hit
' testing, compass orientation, and handlers for the keyboard input box. ListaLineeAdd and
' ListaTestiAdd fill ListaLinee and ListaTesti. SalvaWMF draws those lists once into an off-screen
' buffer and reuses it while PictureBox1.Tag is set; invalidateBufferedGraphics clears the Tag so
' the next export draws the buffer again. SalvaJPG calls SalvaWMF to write a temporary metafile,
' then crops it and encodes it as JPEG. The construction-line and mode methods only store their
' arguments in fields.
#Region " Imports "

Imports System.IO
Imports System.ComponentModel
Imports WW.Math
Imports BRALEREX.Strumenti
Imports Bralerex.XCAD2D.D2D.Entities
Imports BRALEREX.XCAD2D.D2D.Entities.Common


#End Region

Namespace Designer
Partial Public Class Designer2D
    Inherits System.Windows.Forms.UserControl

#Region " Interfccia D2D Legacy su CadProcess "

    ''' <summary>
    ''' Queues one line segment for the legacy DXF layer. The points are in drawing units; SalvaWMF
    ''' scales and offsets them when it renders.
    ''' </summary>
    Public Sub ListaLineeAdd(ByVal p1 As PointF, ByVal p2 As PointF, ByVal colore As Color, ByVal spessore As Single, Optional ByVal nomeLayer As String = "")

        'Se colore  bianco allora simpre nero
        If colore.R = 255 Then
            ' Pure white (255,255,255) is replaced by black so the line stays visible on the white
            ' background that SalvaWMF clears to. Other near-white colours are kept as given.
            If colore.G = 255 Then
                If colore.B = 255 Then colore = Color.Black
            End If
        End If

        Dim l As LineaDXF
        l.p1 = p1
        l.p2 = p2
        l.Colore = colore
        l.Spessore = spessore
        l.LayerName = nomeLayer
        ListaLinee.Add(l)
    End Sub

    ''' <summary>
    ''' Queues one text entry for the legacy DXF layer. Rotazione is in radians; SalvaWMF converts
    ''' it to degrees when drawing.
    ''' </summary>
    Public Sub ListaTestiAdd(ByVal p As PointF, ByVal testo As String, ByVal colore As Color, ByVal Font As Font, ByVal allineah As StringAlignment, ByVal allineav As StringAlignment, ByVal Rotazione As Single, Optional ByVal nomeLayer As String = "")


        'Se colore  bianco allora simpre nero
        If colore.R = 255 Then
            If colore.G = 255 Then
                If colore.B = 255 Then colore = Color.Black
            End If
        End If

        Dim t As New TestoDXF
        t.p = p
        t.Testo = testo
        t.Colore = colore
        t.Font = Font
        t.AllineaH = allineah
        t.AllineaV = allineav
        t.Rotazione = Rotazione
        t.LayerName = nomeLayer

        ' The Font object is stored as passed. SalvaWMF only reads its name, size and style to
        ' build a scaled copy.
        ListaTesti.Add(t)

    End Sub


    ''' <summary>
    ''' Clearing the Tag makes the next SalvaWMF call rebuild the line/text buffer. Call this after
    ''' changing ListaLinee or ListaTesti, or the export shows the old content.
    ''' </summary>
    Public Sub invalidateBufferedGraphics()
        On Error Resume Next
        PictureBox1.Tag = Nothing
    End Sub

    ''' <summary>
    ''' Draws a silver frame around the invalidated area, then forwards the same arguments to
    ''' PaintTool subscribers so they can paint on top of it.
    ''' </summary>
    Private Sub PictureBox2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        e.Graphics.DrawRectangle(Pens.Silver, e.ClipRectangle)
        RaiseEvent PaintTool(sender, e)
    End Sub


    Public Property RighelloHPStart() As Single
        Get
            Return pRighelloHPStart
        End Get
        Set(ByVal value As Single)
            pRighelloHPStart = value
        End Set
    End Property

    ''' <summary>
    ''' The image is rendered through SalvaWMF into a uniquely named temporary .wmf file. It is
    ''' cropped to the paper size in pixels and saved as JPEG at quality 100 under nf.
    ''' </summary>
    Public Sub SalvaJPG(ByVal nf As String)

        On Error Resume Next

        Dim nomeFilex As String = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, Guid.NewGuid.ToString & ".wmf")
        SalvaWMF(nomeFilex)

        Dim Rx As Rectangle
        ' Origin is the ruler start offsets; the size is the paper width and height converted by
        ' the rulers into pixels. For example, 210 mm may become the pixel width passed to Crop2.
        Rx = New Rectangle(rbHorizontal.StartPoint, rbVertical.StartPoint, CType(rbHorizontal.GetVirtualDimension(PaperWidth), Integer), CType(rbVertical.GetVirtualDimension(PaperHeight), Integer))

        'carica bmp croppato
        Using bmp As Bitmap = CType(Immagini.Crop2(nomeFilex, Rx.Width, Rx.Height), Bitmap)

            'trim right
            Dim w As Integer = bmp.Width
            Dim h As Integer = bmp.Height

            ' Paints the two outermost columns on each side white. The next loop does the same for
            ' the two outermost rows, so the silver border that SalvaWMF draws is removed from the
            ' JPEG. The bitmap must be at least 2 pixels in each dimension.
            For y = 0 To bmp.Height - 1
                bmp.SetPixel(0, y, Color.White)
                bmp.SetPixel(1, y, Color.White)
                bmp.SetPixel(w - 1, y, Color.White)
                bmp.SetPixel(w - 2, y, Color.White)
            Next

            'trim bottom
            For x = 0 To bmp.Width - 1
                bmp.SetPixel(x, 0, Color.White)
                bmp.SetPixel(x, 1, Color.White)
                bmp.SetPixel(x, h - 1, Color.White)
                bmp.SetPixel(x, h - 2, Color.White)
            Next

            Dim myImageCodecInfo As System.Drawing.Imaging.ImageCodecInfo
            Dim myEncoder As System.Drawing.Imaging.Encoder
            Dim myEncoderParameters As System.Drawing.Imaging.EncoderParameters
            Dim myEncoderParameter As System.Drawing.Imaging.EncoderParameter

            ' Get an ImageCodecInfo object that represents the JPEG codec.
            myImageCodecInfo = GetEncoder(Imaging.ImageFormat.Jpeg)

            ' For JPEG images, the Encoder class has one parameter,  Quality.
            ' Create an Encoder object based on the Encoder object for the
            ' current quality.
            myEncoder = System.Drawing.Imaging.Encoder.Quality

            ' Create an EncoderParameters object with one EncoderParameter
            ' object.
            myEncoderParameters = New Imaging.EncoderParameters(1)

            ' Create an EncoderParameter object with argument of 100L.
            myEncoderParameter = New Imaging.EncoderParameter(myEncoder, 100L)
            myEncoderParameters.Param(0) = myEncoderParameter

            ' Create the directory if it doesn't exists
            Dim dirName As String = Path.GetDirectoryName(nf)
            ' Creates the whole folder path of nf first, because Bitmap.Save does not create
            ' folders.
            If Not Directory.Exists(dirName) Then Directory.CreateDirectory(dirName)
            bmp.Save(nf, myImageCodecInfo, myEncoderParameters)

        End Using

        ' Runs after the Using block has disposed the bitmap.
        File.Delete(nomeFilex)

    End Sub

    ''' <summary>
    ''' Looks up a codec by matching FormatID against the format's Guid. The first match is
    ''' returned; with no match the result is Nothing.
    ''' </summary>
    Private Function GetEncoder(ByVal format As System.Drawing.Imaging.ImageFormat) As System.Drawing.Imaging.ImageCodecInfo
        Dim codecs As Imaging.ImageCodecInfo()
        Dim codec As Imaging.ImageCodecInfo
        codecs = Imaging.ImageCodecInfo.GetImageDecoders()
        For Each codec In codecs
            If codec.FormatID = format.Guid Then
                Return codec
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Records the paper area into a metafile at nomeFile. The order is: DXF lines and texts from
    ''' the cached buffer, then the grid, then group bounds, then visible layer shapes, then a
    ''' silver frame. Errors are suppressed, so a failing step is skipped and the method goes on.
    ''' </summary>
    Public Sub SalvaWMF(ByVal nomeFile As String)
        On Error Resume Next

        Dim rect As Rectangle
        rect = New Rectangle(rbHorizontal.StartPoint, rbVertical.StartPoint, CType(rbHorizontal.GetVirtualDimension(PaperWidth), Integer), CType(rbVertical.GetVirtualDimension(PaperHeight), Integer))

        Me.DoubleBuffered = True


        ' The scrollbars are enabled only when the paper, in pixels, exceeds the view plus both
        ' margins. Example: picMain 800 px wide, MarginX 20, paper 900 px gives 900 > 840, so
        ' enabled.
        If rect.Width > picMain.Width + 2 * mDefaultConfiguration.MarginX Then
            sbHorizontal.Enabled = True
        Else
            sbHorizontal.Enabled = False
        End If


        If rect.Height > picMain.Height + 2 * mDefaultConfiguration.MarginY Then
            sbVertical.Enabled = True
        Else
            sbVertical.Enabled = False
        End If

        Dim g As Graphics = picMain.CreateGraphics()
        Dim metaf As Imaging.Metafile

        ' The screen DC is used as the reference for resolution. The frame rectangle is in pixels,
        ' so the metafile covers exactly the ruler-based paper rectangle.
        metaf = New Imaging.Metafile(nomeFile, g.GetHdc, rect, Imaging.MetafileFrameUnit.Pixel)
        ' The reference context is handed back, so that g can be disposed below.
        g.ReleaseHdc()
        Dim g1 As Graphics = Graphics.FromImage(metaf)

        If metaf Is Nothing OrElse g1 Is Nothing Then
            If Not metaf Is Nothing Then metaf.Dispose()
            If Not g1 Is Nothing Then g1.Dispose()
            g.Dispose()
            Exit Sub
        End If

        g1.Clear(Color.White)

        ' With mClipPaper set, nothing is recorded outside the paper rectangle.
        If mClipPaper Then
            g1.SetClip(rect)
        End If

        ' A list's Count is never negative, so whether the buffer is rebuilt depends only on
        ' PictureBox1.Tag. Otherwise the buffer from a previous call is rendered unchanged.
        If ListaLinee.Count >= 0 And PictureBox1.Tag Is Nothing Then

            If Not IsNothing(grafx) Then
                grafx.Dispose()
            End If

            PictureBox1.Size = picMain.Size

            context = BufferedGraphicsManager.Current
            ' The buffer is allocated for the whole control's size but limited to picMain plus one
            ' pixel. Content outside that area is not buffered.
            context.MaximumBuffer = New Size(picMain.Width + 1, picMain.Height + 1)
            Dim graficaFinestra As Graphics = Me.CreateGraphics()
            grafx = context.Allocate(graficaFinestra, New Rectangle(0, 0, Me.Width, Me.Height))
            graficaFinestra.Dispose()
            grafx.Graphics.Clear(Color.White)

            grafx.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality

            For i = 0 To ListaLinee.Count - 1
                Dim l As LineaDXF = ListaLinee.Item(i)
                Dim pen As New Pen(l.Colore, l.Spessore)
                ' Maps drawing units to pixels. X is offset and scaled; Y is inverted because
                ' screen Y grows downward. Example: DXFOxZ 100, DXFOyZ 500, scale 2, point (10,20)
                ' gives (120,460).
                Dim p1 As New PointF(DXFOxZ + DXFP_Scala * l.p1.X, DXFOyZ - DXFP_Scala * l.p1.Y)
                Dim p2 As New PointF(DXFOxZ + DXFP_Scala * l.p2.X, DXFOyZ - DXFP_Scala * l.p2.Y)
                grafx.Graphics.DrawLine(pen, p1, p2)
                pen.Dispose()
                l = Nothing
            Next

            'Stampa testi
            For i = 0 To ListaTesti.Count - 1
                Dim t As TestoDXF = ListaTesti.Item(i)
                Dim pen As New Pen(t.Colore, 1)

                Dim format As New StringFormat
                format.Alignment = t.AllineaH
                format.LineAlignment = t.AllineaV
                Dim brush As New SolidBrush(t.Colore)

                'Scala font
                Dim Font As New Font(t.Font.Name, t.Font.Size * DXFP_Scala, t.Font.Style)
                ' Resets the transform for each text, so translations and rotations do not add up
                ' from one text to the next. The anchor point becomes the origin, and DrawString
                ' at (0,0) aligns the text around it using the StringFormat.
                grafx.Graphics.ResetTransform()
                grafx.Graphics.TranslateTransform(DXFOxZ + DXFP_Scala * t.p.X, DXFOyZ - DXFP_Scala * t.p.Y)

                ' Converts radians to degrees and negates the angle, because Y is inverted on
                ' screen. Example: 1.5708 rad gives a rotation of -90°.
                grafx.Graphics.RotateTransform(-CType(t.Rotazione * 180.0F / Math.PI, Single))
                grafx.Graphics.DrawString(t.Testo, Font, brush, 0, 0, format)
                pen.Dispose()
                brush.Dispose()
                Font.Dispose()
                format.Dispose()
                t = Nothing

            Next

            ' Any non-Nothing value marks the buffer as valid until invalidateBufferedGraphics
            ' clears it.
            PictureBox1.Tag = "A"

            grafx.Render(g1)
        Else
            grafx.Render(g1)
        End If


        ' Shapes and groups receive g1 together with the ruler start offsets as X and Y, so they
        ' draw in the same shifted coordinates as the metafile rectangle.
        Dim e As New Bralerex.XCAD2D.D2D.Entities.PaintEventArgs(g1, picMain.Bounds, mDefaultConfiguration)
        e.X = rbHorizontal.StartPoint
        e.Y = rbVertical.StartPoint
        Dim i2 As Integer
        Dim i3 As Integer
        If mShowGrid = True Then
            'Graticola
            If mHorizontalSnap > 0 Then
                ' A start of 0 skips the line at the paper edge. Example: snap 10 and start 0 give
                ' lines at 10, 20, … up to PaperWidth, each drawn from mGridStartY to the paper
                ' height.
                If mGridStartX = 0 Then
                    i2 = mGridStartX + mHorizontalSnap
                Else
                    i2 = mGridStartX
                End If
                While i2 <= PaperWidth
                    Dim x1 As Single = rbHorizontal.GetVirtualDimension(i2) + rbHorizontal.StartPoint
                    Dim y1 As Single = rbVertical.GetVirtualDimension(mGridStartY) + rbVertical.StartPoint
                    Dim x2 As Single = x1
                    Dim y2 As Single = rbVertical.GetVirtualDimension(mPaperHeight) + rbVertical.StartPoint
                    ' The line is shortened by one pixel at each end so it does not cover the
                    ' paper border.
                    g1.DrawLine(mGridPattern.NormalPen, x1, y1 + 1, x2, y2 - 1)
                    i2 += mHorizontalSnap
                End While
            End If

            If mVerticalSnap > 0 Then
                If mGridStartY = 0 Then
                    i3 = mGridStartY + mVerticalSnap
                Else
                    i3 = mGridStartY
                End If
                While i3 <= PaperHeight
                    Dim x1 As Single = rbHorizontal.GetVirtualDimension(mGridStartX) + rbHorizontal.StartPoint
                    Dim y1 As Single = rbVertical.GetVirtualDimension(i3) + rbVertical.StartPoint
                    Dim x2 As Single = rbHorizontal.GetVirtualDimension(mPaperWidth) + rbHorizontal.StartPoint
                    Dim y2 As Single = y1
                    g1.DrawLine(mGridPattern.NormalPen, x1 + 1, y1, x2 - 1, y2)
                    i3 += mVerticalSnap
                End While
            End If
        End If

        g1.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        ' Only groups with DrawBound set recompute their bounds from the current layers and then
        ' paint them.
        For j = 0 To mGroups.Count - 1
            If mGroups(j).DrawBound Then
                mGroups(j).CalculateBound(mLayers)
                mGroups(j).Paint(e, mDlGetVirtualDimension)
            End If
        Next

        Dim labelToPaint As New List(Of String)
        If Not mShowSourceShape Then
            For i = 0 To mGhostShapes.Count - 1
                ' A ghost shape's Id is its source shape's Id plus a 7-character suffix. Removing
                ' the suffix gives the source Ids to hide when mShowSourceShape is off.
                labelToPaint.Add(mGhostShapes(i).Id.Substring(0, mGhostShapes(i).Id.Length - 7))
            Next
        End If

        For Each layer As Layer In mLayers
            If layer.Visible Then
                If layer.Shapes.Count > 0 Then
                    For Each shape As Shape In layer.Shapes
                        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
                        ' Shapes are painted in layer order and then in list order within each
                        ' layer, so later ones appear on top.
                        If Not labelToPaint.Contains(shape.Id) Then shape.Paint(e, Me.mDlGetVirtualDimension)
                    Next
                End If
            End If
        Next

        ' The frame follows the visible clip bounds, which is the paper rectangle when clipping is
        ' on.
        g1.DrawRectangle(Pens.Silver, 0, 0, g1.VisibleClipBounds.Width - 1, _
                g1.VisibleClipBounds.Height - 1)

        g1.Dispose()
        metaf.Dispose()
        g.Dispose()

    End Sub

    ''' <summary>
    ''' Selects the last numero shapes of the selected layer, together with their base shapes.
    ''' Example: 5 shapes and numero 3 select indices 4, 3, 2. If numero is larger than the count,
    ''' the loop stops at index -1.
    ''' </summary>
    Public Sub SelectLastnShapes(ByVal numero As Integer)
        For i As Integer = mLayers.SelectedLayer.Shapes.Count - 1 To mLayers.SelectedLayer.Shapes.Count - numero Step -1
            If i < 0 Then Exit Sub
            mLayers.SelectedLayer.Shapes(i).Selected = True
            For j As Integer = 0 To mLayers.SelectedLayer.Shapes(i).BaseShapes.Count - 1
                mLayers.SelectedLayer.Shapes(i).BaseShapes(j).Selected = True
            Next
        Next
    End Sub

    ''' <summary>
    ''' The measurement uses a Regular copy of the font in pixel units, so the style and unit of
    ''' ilFont are ignored. Errors are suppressed, so on failure an empty SizeF may be returned.
    ''' </summary>
    Public Function MisuraStringa(ByVal Testo As String, ByVal ilFont As System.Drawing.Font) As SizeF

        On Error Resume Next

        Dim textMth As New SizeF
        Dim g As Graphics = picMain.CreateGraphics()

        Dim f As New Font(ilFont.Name, ilFont.Size, FontStyle.Regular, GraphicsUnit.Pixel)
        textMth = g.MeasureString(Testo, f)
        f.Dispose()
        g.Dispose()

        Return textMth

    End Function

    ''' <summary>
    ''' Only stores the mouse-down and current points of the first construction line.
    ''' LineaCostruzione2_Sposta does the same for the second line.
    ''' </summary>
    Public Sub LineaCostruzione_Sposta(ByVal x0 As Single, ByVal y0 As Single, ByVal x As Single, ByVal y As Single)
        mMouseXdn = x0
        mMouseYdn = y0
        mMouseXmm = x
        mMouseYmm = y
    End Sub

    Public Sub LineaCostruzione2_Sposta(ByVal x0 As Single, ByVal y0 As Single, ByVal x As Single, ByVal y As Single)
        mMouseXdn2 = x0
        mMouseYdn2 = y0
        mMouseXmm2 = x
        mMouseYmm2 = y
    End Sub

    Public Sub LineaCostruzione_Off()
        mMostraLineaCostruzione = False
    End Sub
    Public Sub LineaCostruzione2_Off()
        mMostraLineaCostruzione2 = False
    End Sub

    ''' <summary>
    ''' Returns the Id of the first shape that reports a hit, searching visible layers in order.
    ''' Returns an empty string when no shape is hit.
    ''' </summary>
    Public Function GetSelectionFromMousePos(ByVal x As Single, ByVal y As Single) As String

        On Error Resume Next

        Dim selected As Boolean = False
        Dim sSelected As SelectedObjectEventArgs

        For Each layer As Layer In mLayers
            If layer.Visible = True Then
                For Each shape As Shape In layer.Shapes
                    sSelected = shape.GetMouseMoving(mGraphics, x, y)
                    If (Not sSelected Is Nothing) Then
                        Dim ret As String = shape.Id
                        Return ret
                    End If
                Next shape
            End If
        Next layer

        Return ""

    End Function

    Private Sub picMain_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picMain.Click
        On Error Resume Next
        RaiseEvent eClick(Me, e)
    End Sub

    ''' <summary>
    ''' Rounds x and y to the nearest multiple of the user grid. Holding Ctrl uses a ten times finer
    ''' step. Example: grid 10, x 23 gives CInt(2.3)=2, so 20; with Ctrl, 23. CInt rounds halves to
    ''' even, so 25 gives 20. With the grid off, or either step 0, the values pass through
    ''' unchanged.
    ''' </summary>
    Public Sub ApplyGrid(ByVal x As Single, ByVal y As Single, ByRef xf As Single, ByRef yf As Single)
        On Error Resume Next
        If GridON And Not pGridUtenteX = 0 And Not pGridUtenteY = 0 Then
            If My.Computer.Keyboard.CtrlKeyDown Then
                xf = CInt(10 * x / pGridUtenteX) * pGridUtenteX / 10
                yf = CInt(10 * y / pGridUtenteY) * pGridUtenteY / 10
            Else
                xf = CInt(x / pGridUtenteX) * pGridUtenteX
                yf = CInt(y / pGridUtenteY) * pGridUtenteY
            End If
        Else
            xf = x
            yf = y
        End If
    End Sub

    ''' <summary>
    ''' Same snapping, but relative to the origin (Ox,Oy) with one step for both axes. Example: Ox
    ''' 5, passo 10, x 27 gives 5 + CInt(2.2)*10 = 25.
    ''' </summary>
    Public Sub ApplyGrid(ByVal Ox As Single, ByVal Oy As Single, ByVal x As Single, ByVal y As Single, ByRef xf As Single, ByRef yf As Single, ByVal passo As Single)
        On Error Resume Next
        If GridON And passo <> 0 Then
            If My.Computer.Keyboard.CtrlKeyDown Then
                xf = Ox + CInt(10 * (x - Ox) / passo) * passo / 10
                yf = Oy + CInt(10 * (y - Oy) / passo) * passo / 10
            Else
                xf = Ox + CInt((x - Ox) / passo) * passo
                yf = Oy + CInt((y - Oy) / passo) * passo
            End If
        Else
            xf = x
            yf = y
        End If

    End Sub

    ''' <summary>
    ''' Converts user units to pixels: offset by origin plus pan, scale, and invert Y. Example:
    ''' ox_e+dx_e 100, scale 2, x 5 gives 110.
    ''' </summary>
    Public Sub FromUserToPixel(ByVal x As Single, ByVal y As Single, ByRef xf As Single, ByRef yf As Single)
        On Error Resume Next

        xf = ox_e + dx_e + x * scala_e
        yf = oy_e + dy_e - y * scala_e

    End Sub

    ''' <summary>
    ''' Subtracts the same origin-plus-pan offsets and divides by scala_e, then rounds to 6
    ''' decimals. A scala_e of 0 gives a division error, which is suppressed here.
    ''' </summary>
    Public Sub FromPixelToUser(ByVal x As Single, ByVal y As Single, ByRef xf As Single, ByRef yf As Single)
        On Error Resume Next
        xf = (x - (ox_e + dx_e)) / scala_e
        yf = (y - (oy_e + dy_e)) / scala_e

        xf = Math.Round(xf, 6)
        yf = Math.Round(yf, 6)
    End Sub

    Private Sub TextBox1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTextInput.GotFocus
        On Error Resume Next
        ToolTip1.AutoPopDelay = 5000
        ToolTip1.InitialDelay = 1000
        ToolTip1.ReshowDelay = 500
        ToolTip1.ShowAlways = True

        ' Shows the accepted input formats: length, length with angle, length with relative angle,
        ' or X;Y coordinates.
        ToolTip1.Show(" [Lunghezza] [Lunghezza<Angolo] [Lunghezza<<Angolo relativo] [X;Y] ", txtTextInput)
    End Sub

    Private Sub TextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTextInput.KeyDown
        On Error Resume Next
        If e.KeyCode = Keys.Escape Then
            txtTextInput.Visible = False
            txtTextInput.SendToBack()
            Me.Focus()
        End If

        ' Enter adds the text to the autocomplete list once, hides the box, and raises
        ' InputTastiera only when the text is not blank.
        If e.KeyCode = Keys.Enter Then
            Dim ok As Boolean
            For i = 0 To txtTextInput.AutoCompleteCustomSource.Count - 1
                If txtTextInput.AutoCompleteCustomSource(i) = txtTextInput.Text Then
                    ok = True
                    Exit For
                End If
            Next
            If ok = False Then txtTextInput.AutoCompleteCustomSource.Add(txtTextInput.Text)

            txtTextInput.Visible = False
            If txtTextInput.Text.Trim <> "" Then
                RaiseEvent InputTastiera(txtTextInput.Text)
            End If
            txtTextInput.SendToBack()
            Me.Focus()
        End If
    End Sub

    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTextInput.KeyPress
        On Error Resume Next
        ' Codes 46 and 44 are '.' and ','. Formatting 1.1 with the current culture and taking its
        ' second character gives the local decimal separator, so either key types that separator.
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then 'punto virgola
            ' converto nel decimale utilizzato
            If Not e.KeyChar.ToString.Equals(Trim(Mid(1.1, 2, 1))) Then
                e.KeyChar = Trim(Mid(1.1, 2, 1))
            End If
        End If
    End Sub

    Private Sub TextBox1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTextInput.LostFocus
        ToolTip1.Hide(txtTextInput)
    End Sub

    Public Sub ModificaSink()
        RaiseEvent importaSfondo("", New System.EventArgs)
    End Sub

    Public Sub ModificaAngoloCompass()

        On Error Resume Next

        Dim frmP As New frmAngoloCompass
        ' Clears the tooltip before the dialog opens.
        SetToolTip("")
        frmP.ComboBox1.Text = pAngoloCompass.ToString

        If frmP.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Converts the combo text using the current culture. Invalid text raises an error that
            ' is suppressed, so the stored angle and the event may be skipped.
            pAngoloCompass = CType(frmP.ComboBox1.Text, Single)
            RaiseEvent CambiatoAngoloCompass(pAngoloCompass)
        End If

    End Sub

    ''' <summary>
    ''' Measures, in degrees, the angle between the compass direction and (dx,dy), and names the
    ''' nearest 45° direction within ±15°. Example: 40 is 5 from 45, so "NE". Values such as 25 fall
    ''' in no window; the function then ends without a Return and gives Nothing.
    ''' </summary>
    Public Function GetOrientamento(ByVal dx As Single, ByVal dy As Single) As String
        On Error Resume Next
        Dim PiOn180 As Single = 0.0174532922222222

        Dim a1 As New Vector2D(Math.Cos(pAngoloCompass * PiOn180), Math.Sin(pAngoloCompass * PiOn180))
        Dim a2 As New Vector2D(dx, dy)

        Dim ret As Double = (Vector2D.GetAngle(a1, a2) / PiOn180)

        Dim tolleranza As Single = 15

        If Math.Abs(ret - 0) <= tolleranza Then Return "N"
        If Math.Abs(ret + 45) <= tolleranza Then Return "NW"
        If Math.Abs(ret + 90) <= tolleranza Then Return "W"
        If Math.Abs(ret + 135) <= tolleranza Then Return "SW"

        If Math.Abs(ret - 45) <= tolleranza Then Return "NE"
        If Math.Abs(ret - 90) <= tolleranza Then Return "E"
        If Math.Abs(ret - 135) <= tolleranza Then Return "SE"

        If Math.Abs(ret - 180) <= tolleranza Then Return "S"
        If Math.Abs(ret + 180) <= tolleranza Then Return "S"

    End Function

    Public Sub RestoreToNormal()
        On Error Resume Next
        ' Puts the designer back into idle status and design mode.
        mStatus = nmDesigner2DStatus.Normal
        mCurrentDesignerMode = nmDesignerMode.Design
    End Sub


    ''' <summary>
    ''' Reads the whole file into memory, with sharing that lets other processes keep the file open,
    ''' so the file is not locked. The MemoryStream stays open because GDI+ keeps reading from it
    ''' for the image's lifetime. A missing file returns Nothing.
    ''' </summary>
    Public Shared Function CaricaImmagine(ByVal pFile As String) As Image

        On Error Resume Next

        Dim immagine As Image = Nothing

        If Not File.Exists(pFile) Then
            Return Nothing
        End If

        Dim fs As New FileStream(pFile, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
        Dim br As New BinaryReader(fs)
        Dim ms As New MemoryStream(br.ReadBytes(fs.Length))
        br.Close()

        immagine = Image.FromStream(ms)


        Return immagine

    End Function

    ''' <summary>
    ''' Only stores the colour. setColoreGriglia does the same for the main grid colour.
    ''' </summary>
    Public Sub setColoreGrigliaChiaro(ByVal colore As Color)
        pColoreGrigliaChiaro = colore
    End Sub

    Public Sub setColoreGriglia(ByVal colore As Color)
        pColoreGriglia = colore
    End Sub
#End Region

    'UserControl1 esegue l'override del metodo Dispose. UserControl1 pulisce l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Disposes the designer components, such as the tooltips and the image list, only when
        ' called from Dispose and not from the finalizer.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla utilizzando l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Designer2D))
        Me.tbLayout = New System.Windows.Forms.TableLayoutPanel
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.picMain = New System.Windows.Forms.PictureBox
        Me.txtTextInput = New System.Windows.Forms.TextBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.rbVertical = New Bralerex.XCAD2D.D2D.Designer.RuleBar
        Me.rbHorizontal = New Bralerex.XCAD2D.D2D.Designer.RuleBar
        Me.sbHorizontal = New Bralerex.XCAD2D.D2D.Designer.D2DHScrollBar
        Me.sbVertical = New Bralerex.XCAD2D.D2D.Designer.D2DVScrollBar
        Me.mToolTipMaker = New System.Windows.Forms.ToolTip(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.tbLayout.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        CType(Me.picMain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tbLayout
        '
        resources.ApplyResources(Me.tbLayout, "tbLayout")
        Me.tbLayout.Controls.Add(Me.pnlMain, 0, 0)
        Me.tbLayout.Controls.Add(Me.sbHorizontal, 0, 1)
        Me.tbLayout.Controls.Add(Me.sbVertical, 1, 0)
        Me.tbLayout.Name = "tbLayout"
        '
        'pnlMain
        '
        Me.pnlMain.AllowDrop = True
        Me.pnlMain.Controls.Add(Me.picMain)
        Me.pnlMain.Controls.Add(Me.txtTextInput)
        Me.pnlMain.Controls.Add(Me.PictureBox1)
        Me.pnlMain.Controls.Add(Me.rbVertical)
        Me.pnlMain.Controls.Add(Me.rbHorizontal)
        resources.ApplyResources(Me.pnlMain, "pnlMain")
        Me.pnlMain.Name = "pnlMain"
        '
        'picMain
        '
        resources.ApplyResources(Me.picMain, "picMain")
        Me.picMain.Name = "picMain"
        Me.picMain.TabStop = False
        '
        'txtTextInput
        '
        Me.txtTextInput.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtTextInput.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        resources.ApplyResources(Me.txtTextInput, "txtTextInput")
        Me.txtTextInput.Name = "txtTextInput"
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'rbVertical
        '
        resources.ApplyResources(Me.rbVertical, "rbVertical")
        Me.rbVertical.BackColor = System.Drawing.Color.White
        Me.rbVertical.CroosHairColor = System.Drawing.Color.Empty
        Me.rbVertical.Name = "rbVertical"
        Me.rbVertical.RuleLinePoint = 20
        Me.rbVertical.RuleStep = 10
        Me.rbVertical.ScaleFactor = 1
        Me.rbVertical.ScaleUnit = Bralerex.XCAD2D.D2D.Entities.Common.nmScaleUnit.mm
        Me.rbVertical.ScrollBarType = System.Windows.Forms.ScrollBars.Vertical
        Me.rbVertical.ShowRuleLine = False
        Me.rbVertical.StartPoint = CType(-25, Short)
        '
        'rbHorizontal
        '
        resources.ApplyResources(Me.rbHorizontal, "rbHorizontal")
        Me.rbHorizontal.BackColor = System.Drawing.Color.White
        Me.rbHorizontal.CroosHairColor = System.Drawing.Color.Empty
        Me.rbHorizontal.Name = "rbHorizontal"
        Me.rbHorizontal.RuleLinePoint = 20
        Me.rbHorizontal.RuleStep = 10
        Me.rbHorizontal.ScaleFactor = 1
        Me.rbHorizontal.ScaleUnit = Bralerex.XCAD2D.D2D.Entities.Common.nmScaleUnit.mm
        Me.rbHorizontal.ScrollBarType = System.Windows.Forms.ScrollBars.Horizontal
        Me.rbHorizontal.ShowRuleLine = True
        Me.rbHorizontal.StartPoint = CType(-50, Short)
        '
        'sbHorizontal
        '
        Me.sbHorizontal.CurrentValue = 0
        resources.ApplyResources(Me.sbHorizontal, "sbHorizontal")
        Me.sbHorizontal.LargeChange = 1
        Me.sbHorizontal.Name = "sbHorizontal"
        '
        'sbVertical
        '
        Me.sbVertical.CurrentValue = 0
        resources.ApplyResources(Me.sbVertical, "sbVertical")
        Me.sbVertical.LargeChange = 1
        Me.sbVertical.Name = "sbVertical"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "grid_green.gif")
        Me.ImageList1.Images.SetKeyName(1, "grid_orange.gif")
        '
        'Designer2D
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tbLayout)
        Me.Name = "Designer2D"
        Me.tbLayout.ResumeLayout(False)
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        CType(Me.picMain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace

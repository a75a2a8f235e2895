' Shows an image file in a picture box, lets the user pan, zoom and drag a rectangle over it, and
' crops that rectangle out to a new file. Mostra loads NomeFile, fits the scale and puts the view
' in rectangle mode. The mouse handlers turn screen positions into image pixels measured from the
' image center and keep them in pListaP. Paint draws the image, the rectangle and a shaded
' surround using the same scale and offsets. Ritaglio turns the stored points into a
' top-left-based pixel rectangle, which ritagliaESalva copies out of the loaded image. Pasting
' from the clipboard and the desaturate filter both write a file to disk and then call Mostra,
' which resets the view and discards the selection.
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Rendering
Imports System.Drawing.Imaging
Imports System.IO
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.ControlliStringhe
Imports TERMOLOG.Strumenti.Immagini
Imports Kaliko.ImageLibrary
Imports Kaliko.ImageLibrary.Filters
Imports System.Math
Partial Public Class ctrBMP
    'ENUM----------------------------------------
    Private Enum E_Modo
        ''' <summary>
        ''' In Seleziona a drag no longer touches the stored points, so a finished selection stays
        ''' frozen.
        ''' </summary>
        Seleziona
        ''' <summary>
        ''' On release, Sposta replaces the points with two copies of the release position; a left
        ''' drag moves the second one.
        ''' </summary>
        Sposta
        ''' <summary>
        ''' On release, MisuraL creates two points if none exist, otherwise it returns to Seleziona;
        ''' a left drag moves the second point.
        ''' </summary>
        MisuraL
        ''' <summary>
        ''' MisuraA keeps four corners of an axis-aligned rectangle whose first corner stays where
        ''' the drag began.
        ''' </summary>
        MisuraA
    End Enum
    'VAR ----------------------------------------------------------------------
    Private Modo As E_Modo = E_Modo.Seleziona
    ''' <summary>
    ''' Public drawing settings read by Paint: an optional frame around the box, plus the colour and
    ''' width of the selection lines.
    ''' </summary>
    Public bordo As Boolean = False
    Public bordo_colore As Color = Drawing.Color.Silver
    Public bordo_spessore As Integer = 1
    Public linea_colore As Color = Drawing.Color.Red
    ''' <summary>
    ''' Besides setting the pen width, linea_spessore sets the half-size of each corner marker,
    ''' which is linea_spessore + 3.
    ''' </summary>
    Public linea_spessore As Integer = 2
    ''' <summary>
    ''' Last mouse position, used as the reference for the deltas of right or middle button panning.
    ''' </summary>
    Private pMd As PointF
    Private pMuu As PointF
    Private pMdd As PointF
    ''' <summary>
    ''' Selection points in image pixels measured from the image center, not from its top-left
    ''' corner; MisuraA keeps four in corner order, the line modes keep two.
    ''' </summary>
    Private pListaP As New List(Of PointF)
    ''' <summary>
    ''' pDeltaX and pDeltaY are the screen position of the image center inside the box; oldx and
    ''' oldy hold the previous mouse position for left-drag deltas, where 0 means none is recorded.
    ''' </summary>
    Private pDeltaX, pDeltaY, oldx, oldy As Single
    ''' <summary>
    ''' Screen pixels per image pixel; every conversion between mouse and image coordinates divides
    ''' or multiplies by it.
    ''' </summary>
    Private pScalaX As Single
    Private Scala As Single
    ''' <summary>
    ''' The BMPD offsets are in image pixels; Paint applies them only while chkCalibra_Checked is
    ''' set, otherwise they shift nothing.
    ''' </summary>
    Private BMPDXPrima As Single
    Private BMPDx As Single
    Private BMPDYPrima As Single
    Private BMPDy As Single
    Private pOx, pOy As Single
    ''' <summary>
    ''' Real length typed in txtScala; when positive it is printed beside each drawn segment.
    ''' </summary>
    Private pMisurare As Single
    Private pImmagine As Image
    ''' <summary>
    ''' Drawn beneath pImmagine only while chkCalibra_Checked is set.
    ''' </summary>
    Private pImmaginePrima As Image
    Private pMisura As Boolean
    Private pChiudi As Boolean
    Private chkCalibra_Checked As Boolean

    '--------------------------------------------------------------------------
    Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        ' InitForm must follow InitializeComponent because it sets properties on controls that the
        ' designer code creates.
        InitForm()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
    End Sub
    Public Property NomeFile As String
    ''' <summary>
    ''' H and W are the file's pixel size from GetSizeImmagine; Paint uses them as the source
    ''' rectangle, and Ritaglio uses them to move center-relative points to a top-left origin.
    ''' </summary>
    Public Property H As Single
    Public Property W As Single
    ''' <summary>
    ''' Builds the bounding box of the four corners. Example: for an 800x600 image with corners
    ''' (-100,-50), (100,-50), (100,80) and (-100,80), W is 200, H is 130, X is -100+400=300 and Y
    ''' is -50+300=250.
    ''' </summary>
    Public ReadOnly Property Ritaglio As Drawing.Rectangle
        Get
            ' With On Error Resume Next, a missing point makes the failing statement get skipped
            ' instead of throwing, so the getter does not raise when fewer than four points exist.
            On Error Resume Next
            '-verifica delle coordiante = i 4 punti
            Dim W As Single = Math.Abs(pListaP(1).X - pListaP(0).X)
            W = Math.Max(W, Math.Abs(pListaP(1).X - pListaP(2).X))
            W = Math.Max(W, Math.Abs(pListaP(2).X - pListaP(3).X))

            Dim H As Single = Math.Abs(pListaP(1).Y - pListaP(0).Y)
            H = Math.Max(H, Math.Abs(pListaP(1).Y - pListaP(2).Y))
            H = Math.Max(H, Math.Abs(pListaP(2).Y - pListaP(3).Y))

            ' The left edge is the smallest X of all four corners, which also covers a drag made
            ' leftwards.
            Dim X As Single = Math.Min(pListaP(0).X, pListaP(1).X)
            X = Math.Min(pListaP(2).X, X)
            X = Math.Min(pListaP(3).X, X)

            Dim Y As Single = Math.Min(pListaP(0).Y, pListaP(1).Y)
            Y = Math.Min(pListaP(2).Y, Y)
            Y = Math.Min(pListaP(3).Y, Y)

            ' Me. is required here because the local W and H shadow the properties of the same
            ' name.
            X += Me.W / 2
            Y += Me.H / 2

            ' New Rectangle takes Integers, so the Singles are converted implicitly and rounded to
            ' the nearest whole pixel.
            Return New Rectangle(X, Y, W, H)

        End Get
    End Property
    ''' <summary>
    ''' Raised after every release that is not a pan, including releases in Seleziona mode.
    ''' </summary>
    Public Event SelezioneChanged As System.EventHandler
#Region " SCORCIATOIE da tastiera "
    Private Sub ctrBMP_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        On Error Resume Next
        ' Shortcuts act only with Ctrl held and Alt and Shift up; of the listed keys only V does
        ' anything, and it goes through the paste button.
        If My.Computer.Keyboard.AltKeyDown = False And My.Computer.Keyboard.CtrlKeyDown = True And _
           My.Computer.Keyboard.ShiftKeyDown = False Then
            Select Case e.KeyCode
                Case Keys.A
                Case Keys.Z
                Case Keys.C
                Case Keys.R
                Case Keys.S
                Case Keys.T
                Case Keys.V 'incolla
                    btnIncolla.PerformClick()
                Case Keys.Add
                Case Keys.X
                Case Keys.Y
            End Select
        End If
    End Sub
#End Region
    ''' <summary>
    ''' Records the press point both for panning and for left-drag deltas. In MisuraA with no points
    ''' it seeds four identical corners, so the first move already has corner 0 anchored.
    ''' </summary>
    Private Sub pctAnteprima_MouseDown(sender As Object, e As MouseEventArgs) Handles pctAnteprima.MouseDown
        pMd = New PointF(e.X, e.Y)
        oldx = e.X
        oldy = e.Y


        If e.Button = MouseButtons.Left Then
            If Modo = E_Modo.MisuraA Then
                pctAnteprima.Cursor = Cursors.Cross
                ' Screen to image conversion: subtract the origin and divide by the scale. For
                ' example, with the origin at 250 and a scale of 0.5, e.X = 300 gives 100.
                Dim x As Single = (e.X - (pOx + pDeltaX)) / pScalaX
                Dim y As Single = (e.Y - (pOy + pDeltaY)) / pScalaX

                If pListaP.Count = 0 Then
                    pListaP.Add(New PointF(x, y))
                    pListaP.Add(New PointF(x, y))
                    pListaP.Add(New PointF(x, y))
                    pListaP.Add(New PointF(x, y))
                End If
            End If
        End If
    End Sub
    Private Sub pctAnteprima_MouseMove(sender As Object, e As MouseEventArgs) Handles pctAnteprima.MouseMove
        ' Panning adds the raw screen movement to the origin; pMd is reset on each event, so every
        ' delta is counted only once.
        If e.Button = MouseButtons.Middle Or e.Button = MouseButtons.Right Then
            pDeltaX += (e.X - pMd.X)
            pDeltaY += (e.Y - pMd.Y)
            pMd = New PointF(e.X, e.Y)
            pctAnteprima.Invalidate()
            pctAnteprima.Cursor = Cursors.SizeAll
        Else
            If Modo = E_Modo.Seleziona Then
                pctAnteprima.Cursor = Cursors.Arrow
            Else
                pctAnteprima.Cursor = Cursors.Cross
            End If
            If e.Button = MouseButtons.Left Then


                ' A zero previous coordinate counts as none recorded, so the first move does not
                ' add a jump from 0.
                If Not oldx = 0 Then
                    BMPDx += (e.X - oldx) / pScalaX
                End If
                If Not oldy = 0 Then
                    BMPDy += (e.Y - oldy) / pScalaX
                End If
                oldx = e.X
                oldy = e.Y
                pctAnteprima.Invalidate()


                ' Cursor position in image pixels relative to the center, the same space pListaP
                ' uses.
                Dim X As Single = (e.X - (pOx + pDeltaX)) / pScalaX
                Dim Y As Single = (e.Y - (pOy + pDeltaY)) / pScalaX

                Select Case Modo
                    Case E_Modo.Seleziona
                        pctAnteprima.Cursor = Cursors.Arrow
                    Case E_Modo.Sposta
                        pctAnteprima.Cursor = Cursors.Cross
                        If pListaP.Count > 0 Then
                            pListaP(1) = New PointF(X, Y)
                        End If
                        pctAnteprima.Invalidate()
                    Case E_Modo.MisuraL
                        If pListaP.Count > 0 Then
                            pListaP(1) = New PointF(X, Y)
                        End If
                        pctAnteprima.Cursor = Cursors.Cross
                        pctAnteprima.Invalidate()
                    Case E_Modo.MisuraA
                        pctAnteprima.Cursor = Cursors.Cross
                        If pListaP.Count > 0 Then
                            Dim xP, yP As Single
                            xP = pListaP(0).X
                            yP = pListaP(0).Y
                            ' Corner 0 stays fixed and the other three follow the cursor. For
                            ' example, anchor (10,20) and cursor (50,70) give (50,20), (50,70) and
                            ' (10,70).
                            pListaP(1) = New PointF(X, yP)
                            pListaP(2) = New PointF(X, Y)
                            pListaP(3) = New PointF(xP, Y)
                        End If
                        pctAnteprima.Invalidate()
                End Select
            End If
        End If
    End Sub
    ''' <summary>
    ''' On Error Resume Next lets an index error on a short point list be skipped instead of
    ''' breaking the handler.
    ''' </summary>
    Private Sub pctAnteprima_MouseUp(sender As Object, e As MouseEventArgs) Handles pctAnteprima.MouseUp
        On Error Resume Next
        pMd = New PointF(e.X, e.Y)

        If e.Button = MouseButtons.Middle Or e.Button = MouseButtons.Right Then

            pDeltaX += (e.X - pMd.X)
            pDeltaY += (e.Y - pMd.Y)
            pMd = New PointF(e.X, e.Y)
            pctAnteprima.Invalidate()

        Else
            Dim X As Single = (e.X - (pOx + pDeltaX)) / pScalaX
            Dim Y As Single = (e.Y - (pOy + pDeltaY)) / pScalaX

            Select Case Modo
                Case E_Modo.Seleziona
                    pctAnteprima.Cursor = Cursors.Arrow
                Case E_Modo.Sposta
                    pctAnteprima.Cursor = Cursors.Cross
                    If pListaP.Count > 0 Then
                        pListaP.Clear()
                    End If
                    pListaP.Add(New PointF(X, Y))
                    pListaP.Add(New PointF(X, Y))
                    pctAnteprima.Invalidate()
                Case E_Modo.MisuraA
                    pctAnteprima.Cursor = Cursors.Cross

                    ' MouseDown has normally seeded the corners already, so the release lands in
                    ' the Else branch. That branch switches to Seleziona without clearing the
                    ' points, which freezes the rectangle.
                    If pListaP.Count = 0 Then
                        pListaP.Add(New PointF(X, Y))
                        pListaP.Add(New PointF(X, Y))
                        pListaP.Add(New PointF(X, Y))
                        pListaP.Add(New PointF(X, Y))
                    Else
                        ' Passing False keeps the points, so Ritaglio can still read them after
                        ' the mode change.
                        Modo_Cambia(E_Modo.Seleziona, False)
                    End If
                    pctAnteprima.Invalidate()
                Case E_Modo.MisuraL
                    pctAnteprima.Cursor = Cursors.Cross
                    If pListaP.Count = 0 Then
                        pListaP.Add(New PointF(X, Y))
                        pListaP.Add(New PointF(X, Y))
                    Else
                        Modo_Cambia(E_Modo.Seleziona, False)
                    End If
                    pctAnteprima.Invalidate()

            End Select
            RaiseEvent SelezioneChanged(Me, System.EventArgs.Empty)
        End If
    End Sub

    ''' <summary>
    ''' Draws in layers: the optional earlier image, the current image, then the markers, edges and
    ''' shading, and finally the frame.
    ''' </summary>
    Private Sub pctAnteprima_Paint(sender As Object, e As PaintEventArgs) Handles pctAnteprima.Paint
        ' A drawing step that fails is skipped, and the remaining layers still paint.
        On Error Resume Next
        '---------------------------------------------------------------------
        If Me.DesignMode Then
            Exit Sub
        End If

        Dim X As Single
        Dim Y As Single
        Dim W As Single
        Dim H As Single
        Dim dxScala As Single
        Dim dyScala As Single
        Dim dxPrimaScala As Single
        Dim dyPrimaScala As Single

        ' dxScala and dyScala stay zero unless this flag is set, so the current image and the
        ' points are normally drawn without the drag offset.
        If chkCalibra_Checked Then
            dxPrimaScala = BMPDXPrima * pScalaX
            dyPrimaScala = BMPDYPrima * pScalaX
            dxScala = BMPDx * pScalaX
            dyScala = BMPDy * pScalaX
            If Not pImmaginePrima Is Nothing Then
                X = pOx + pDeltaX - (pImmaginePrima.Width / 2 * pScalaX) + dxPrimaScala
                Y = pOy + pDeltaY - (pImmaginePrima.Height / 2 * pScalaX) + dyPrimaScala
                W = pImmaginePrima.Width * pScalaX
                H = pImmaginePrima.Height * pScalaX

                If Not pImmaginePrima Is Nothing Then
                    Dim ia As New ImageAttributes
                    ' A colour key from white to white makes pure white pixels transparent, so the
                    ' layer below shows through.
                    ia.SetColorKey(Color.White, Color.White)
                    Dim d As New Rectangle(X, Y, W, H)
                    e.Graphics.DrawImage(pImmaginePrima, d, 0, 0, Me.W, H, GraphicsUnit.Pixel, ia)
                End If
            End If
        End If

        ' Top-left corner on screen: the origin minus half the scaled size. For example, an origin
        ' of 250, W = 1000 and a scale of 0.45 give 250 - 225 = 25.
        X = pOx + pDeltaX - (Me.W / 2 * pScalaX) + dxScala
        Y = pOy + pDeltaY - (Me.H / 2 * pScalaX) + dyScala

        If Not pImmagine Is Nothing Then

            W = Me.W * pScalaX
            H = Me.H * pScalaX

            Dim ia As New ImageAttributes
            ia.SetColorKey(Color.White, Color.White)
            Dim d As New Rectangle(X, Y, W, H)
            ' The source rectangle is the whole file in its own pixels, so only the destination
            ' rectangle carries the zoom.
            e.Graphics.DrawImage(pImmagine, d, 0, 0, Me.W, Me.H, GraphicsUnit.Pixel, ia)
            ia.Dispose()
        End If

        '--------------------------------------------------------------------------------
        If pListaP.Count > 1 Then

            'disegno area-----------------
            Dim pen As Pen = New Pen(linea_colore, linea_spessore)
            ' A thin dashed pen, used for the guide lines that run across the whole box.
            Dim pen1 As Pen = New Pen(linea_colore, 1)
            pen1.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash
            Dim sf As StringFormat

            'disegno grafica seleevlarix
            Dim brush As SolidBrush = New SolidBrush(Color.FromArgb(60, 0, 0, 0))
            Dim t As Integer = linea_spessore + 3

            Dim L, l2, A, B As Single
            ' The minimums start high and the maximums at zero, so the first point replaces the
            ' minimums; the maximums are only raised from zero.
            L = 100000
            l2 = 100000
            B = 0
            A = 0

            ' Screen origin for the points; it includes the calibration offset, so the points move
            ' together with the image.
            Dim Xoff As Single = pOx + pDeltaX + dxScala
            Dim yoff As Single = pOy + pDeltaY + dyScala

            Dim pOld As PointF
            Dim inizio As Boolean = False
            For ii As Integer = 0 To pListaP.Count - 1
                X = Xoff + pListaP(ii).X * pScalaX
                Y = yoff + pListaP(ii).Y * pScalaX
                Dim pNew = New PointF(X, Y)
                ' Draws a cross of half-size t centered on each point.
                e.Graphics.DrawLine(pen, X - t, Y, X + t, Y)
                e.Graphics.DrawLine(pen, X, Y - t, X, Y + t)
                If inizio Then
                    ' If two points differ in X by less than one screen pixel, the guide is
                    ' vertical; otherwise it is horizontal, which is also the case for a diagonal
                    ' segment.
                    If Math.Abs(pNew.X - pOld.X) < 1 Then
                        e.Graphics.DrawLine(pen1, pNew.X, 0, pNew.X, pctAnteprima.Height)
                    Else
                        e.Graphics.DrawLine(pen1, 0, pNew.Y, pctAnteprima.Width, pNew.Y)
                    End If

                    e.Graphics.DrawLine(pen, pNew, pOld)

                    If pMisurare > 0 Then
                        sf = New StringFormat
                        Dim xx As Single = pNew.X - pOld.X
                        Dim yy As Single = pNew.Y - pOld.Y

                        sf.Alignment = StringAlignment.Near
                        sf.LineAlignment = StringAlignment.Center
                        ' A rightward horizontal segment, or one running more across than down,
                        ' gets its label centered beneath the midpoint; other segments get it to
                        ' the right of the midpoint.
                        If xx > 0 And yy = 0 Then
                            sf.Alignment = StringAlignment.Center
                            sf.LineAlignment = StringAlignment.Near
                        ElseIf yy > 0 AndAlso xx > yy Then
                            sf.Alignment = StringAlignment.Center
                            sf.LineAlignment = StringAlignment.Near

                        End If

                        Using fnt As New Font("Segoe UI", 8, FontStyle.Bold)
                            ' The label shows pMisurare itself with two decimals, not the
                            ' segment's own length, so every segment shows the same value.
                            e.Graphics.DrawString(pMisurare.ToString("N2"), fnt, Brushes.Black, (pNew.X + pOld.X) / 2, (pNew.Y + pOld.Y) / 2, sf)
                        End Using
                        sf.Dispose()

                    End If

                End If
                inizio = True

                L = Math.Min(pNew.X, L)
                A = Math.Max(pNew.X, A)
                l2 = Math.Min(pNew.Y, l2)
                B = Math.Max(pNew.Y, B)

                pOld = New PointF(X, Y)
            Next
            ' Closes the outline from the last point back to the first and also includes that
            ' point in the bounding box.
            X = Xoff + pListaP(0).X * pScalaX
            Y = yoff + pListaP(0).Y * pScalaX
            Dim pNew1 = New PointF(X, Y)
            L = Math.Min(pNew1.X, L)
            A = Math.Max(pNew1.X, A)
            l2 = Math.Min(pNew1.Y, l2)
            B = Math.Max(pNew1.Y, B)

            If Math.Abs(pNew1.X - pOld.X) < 1 Then
                e.Graphics.DrawLine(pen1, pNew1.X, 0, pNew1.X, pctAnteprima.Height)
            Else
                e.Graphics.DrawLine(pen1, 0, pNew1.Y, pctAnteprima.Width, pNew1.Y)
            End If
            e.Graphics.DrawLine(pen, pNew1, pOld)

            pen1.Dispose()
            pen.Dispose()

            ' Shades four strips around the bounding box: left, right, above and below. Strips
            ' that run past the box edge are clipped by the control.
            e.Graphics.FillRectangle(brush, 0, 0, L, pctAnteprima.Height)
            e.Graphics.FillRectangle(brush, A, 0, pctAnteprima.Width, pctAnteprima.Height)
            e.Graphics.FillRectangle(brush, L, 0, A - L, l2)
            e.Graphics.FillRectangle(brush, L, B, A - L, pctAnteprima.Height)
            brush.Dispose()
        End If

        If bordo Then
            Dim pen As Pen = New Pen(bordo_colore, bordo_spessore)
            e.Graphics.DrawRectangle(pen, 0, 0, pctAnteprima.Width - 1, pctAnteprima.Height - 1)
            pen.Dispose()
        End If
        ' Keeps focus on the picture box so that it receives the mouse wheel and key events.
        pctAnteprima.Focus()
    End Sub


    Private Sub pctAnteprima_Click(sender As Object, e As EventArgs) Handles pctAnteprima.Click
        pctAnteprima.Focus()
    End Sub

    ''' <summary>
    ''' Zooms about the cursor. x1 is the cursor's offset from the origin, and the origin moves by
    ''' x1*(1-Vm). For example, with Vm = 1.2 and x1 = 100 the origin shifts by -20, and the point
    ''' now sits 120 from the origin, so it stays under the cursor.
    ''' </summary>
    Private Sub pctAnteprima_MouseWheel(sender As Object, e As MouseEventArgs) Handles pctAnteprima.MouseWheel
        '--------------------------------------------------------------------
        Dim Vm As Single
        If My.Computer.Keyboard.CtrlKeyDown Then
            ' Ctrl gives a fine step; each factor pair are reciprocals, so zooming in and then out
            ' restores the previous scale.
            Vm = IIf(e.Delta > 0, 1.025, 0.9756097560975611)
        Else
            Vm = IIf(e.Delta > 0, 1.2, 0.8333333333333334)
        End If

        Dim x As Single = (e.X - pDeltaX - pOx) / pScalaX
        Dim y As Single = (e.Y - pDeltaY - pOy) / pScalaX

        Dim x1 As Single = x * pScalaX
        Dim y1 As Single = y * pScalaX

        Dim dx As Single = x1 * (1 - Vm)
        Dim dy As Single = y1 * (1 - Vm)

        pScalaX *= Vm
        pDeltaX += dx
        pDeltaY += dy
        pctAnteprima.Invalidate()
    End Sub

    ''' <summary>
    ''' Scala is the pixel distance between pMdd and pMuu divided by the entered length; for
    ''' example, points 300 apart and an entry of 150 give 2.
    ''' </summary>
    Private Sub ButtonX1_Click(sender As Object, e As EventArgs) Handles btnOkScala.Click
        On Error Resume Next
        ' The text is converted implicitly. A non-numeric entry leaves pMisurare at its previous
        ' value and the panel open.
        If Not IsNumeric(txtScala.Text) Then Exit Sub
        pMisurare = txtScala.Text
        ' A zero or negative entry sets pMisurare to 1 and leaves the panel open.
        If pMisurare > 0 Then
            Scala = Sqrt((pMdd.X - pMuu.X) ^ 2 + (pMdd.Y - pMuu.Y) ^ 2) / pMisurare
            PanelScala.Visible = False
        Else
            pMisurare = 1

        End If
    End Sub


    Private Sub btnIncolla_Click(sender As Object, e As EventArgs) Handles btnIncolla.Click
        '---------------------------------------------------
        CaricaDaClipBoard()
    End Sub

    ''' <summary>
    ''' Clears any selection and enters rectangle mode, so the next drag draws a new rectangle.
    ''' </summary>
    Private Sub btnRiquadro_Click(sender As Object, e As EventArgs) Handles btnRiquadro.Click
        '------------------------------------------------------------------
        btnRiquadro.Checked = True
        Modo_Cambia(E_Modo.MisuraA, True)
        pctAnteprima.Refresh()
    End Sub


    Private Sub Slider1_ValueChanged(sender As Object, e As EventArgs) Handles Slider1.ValueChanged
        pctAnteprima.Refresh()
    End Sub

    ''' <summary>
    ''' Sets Slider1 back to 145; the ValueChanged handler then repaints.
    ''' </summary>
    Private Sub btnUndo_Click(sender As Object, e As EventArgs) Handles btnUndo.Click
        Slider1.Value = 145

    End Sub

    Private Sub ButtonX1_Click_1(sender As Object, e As EventArgs) Handles ButtonX1.Click
        SuperTooltip1.ShowTooltip(sender)
    End Sub


    Private Sub InitForm()
        On Error Resume Next
        PanelDescrizione.Padding = New Padding(0, 0, 0, 5)

        lblDescrizione.Dock = DockStyle.Top
        lblDescrizione.Font = Programma.fontNuovo
        lblDescrizione.AutoSize = True
        lblDescrizione.WordWrap = True
        ' The <b> tags and HTML_BreakLine are rendered as markup by the label and break the text
        ' into its numbered steps.
        lblDescrizione.Text = "1. Usa il <b>comando Seleziona</b> per <b>individuare la porzione di tabella</b> contenente gli strati " &
            "dei materiali da importare" & HTML_BreakLine &
            "2. Clicca sul <b>primo vertice</b> del riquadro di selezione e trascina il mouse fino al <b>secondo vertice</b> " &
            "per evidenziare la porzione da analizzare" & HTML_BreakLine &
            "Guarda l’esempio per capire come impostare correttamente il riquadro di selezione." & HTML_BreakLine &
            "Usa il comando Incolla per utilizzare un’immagine presente negli appunti di Windows."
        ' Makes the example tooltip shown by ButtonX1 appear without the usual hover delay.
        SuperTooltip1.ShowTooltipImmediately = True


    End Sub


    ''' <summary>
    ''' If the constructor throws, the assignment is skipped under On Error Resume Next and Nothing
    ''' is returned, which filtro_Desatura checks.
    ''' </summary>
    Private Function GetImmagineDaFiltrare() As KalikoImage
        On Error Resume Next
        ' Loads requested image from disk
        Dim immagine As New KalikoImage(NomeFile)

        Return immagine
    End Function

    Private Sub SalvaImmagineModificata(immagine As KalikoImage)
        On Error Resume Next
        ' Analyse image name to determine which format to be used as output
        Dim filename As String = NomeFile
        ' Overwrites the source file in place. The check ignores case; a name ending in any
        ' other way saves nothing, yet the image is still reloaded and the view reset.
        If filename.EndsWith("jpg", StringComparison.OrdinalIgnoreCase) Then
            immagine.SaveJpg(filename, 100)
        ElseIf filename.EndsWith("png", StringComparison.OrdinalIgnoreCase) Then
            immagine.SavePng(filename)
        ElseIf filename.EndsWith("bmp", StringComparison.OrdinalIgnoreCase) Then
            immagine.SaveBmp(filename)
        ElseIf filename.EndsWith("gif", StringComparison.OrdinalIgnoreCase) Then
            immagine.SaveGif(filename)
        ElseIf filename.EndsWith("jpeg", StringComparison.OrdinalIgnoreCase) Then
            immagine.SaveJpg(filename, 100)
        End If

        ' Mostra reloads the file from disk, so the filtered version appears; it also clears the
        ' selection and resets zoom and panning.
        pctAnteprima.Invalidate()
        Mostra()

    End Sub
    ''' <summary>
    ''' Loads NomeFile afresh, turns it to greyscale, overwrites the same file and reloads the view;
    ''' a load failure shows a message and leaves the file unchanged.
    ''' </summary>
    Private Sub filtro_Desatura()
        On Error Resume Next
        Me.Cursor = Cursors.WaitCursor

        Dim immagine As KalikoImage = GetImmagineDaFiltrare()
        If immagine Is Nothing Then
            Me.Cursor = Cursors.Arrow
            MsgBox("Impossibile aprire l'immagine", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Resources.Attenzione)
            Exit Sub
        End If

        ' Create filter and apply settings
        Dim filter As New DesaturationFilter()

        ' Apply filter to image
        immagine.ApplyFilter(filter)

        ' Save image
        SalvaImmagineModificata(immagine)
        ' The KalikoImage is no longer needed once saved, because Mostra has already loaded its
        ' own copy through CaricaImmagine.
        immagine.Dispose()
        Me.Cursor = Cursors.Arrow
    End Sub
    ''' <summary>
    ''' Only image content is handled; a file list or text on the clipboard is ignored with no
    ''' message.
    ''' </summary>
    Public Sub CaricaDaClipBoard()
        On Error Resume Next
        If My.Computer.Clipboard.ContainsImage Then
            CaricaDaClipBoardImmagine()
        ElseIf My.Computer.Clipboard.ContainsFileDropList Then
        ElseIf My.Computer.Clipboard.ContainsText Then
        Else
            MsgBox("Negli appunti di Windows non c'è nessuna immagine", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, My.Resources.Attenzione)
        End If
    End Sub
    Private Sub CaricaDaClipBoardImmagine()
        On Error Resume Next
        ' The name comes from the current date and time, passed through ControlloNomeFile with "_"
        ' before it is used as a file name.
        Dim nomeImmagine As String = Now.ToString
        nomeImmagine = ControlloNomeFile(nomeImmagine, "_")
        ' The .jpg extension means a later filter save takes the JPEG branch at quality 100.
        nomeImmagine = Path.Combine(Programma.Folder_Progetti, nomeImmagine & ".jpg")
        Using imgAppunti As Image = My.Computer.Clipboard.GetImage
            imgAppunti.Save(nomeImmagine)
        End Using
        ' Switching NomeFile makes Mostra and later filters work on the pasted file.
        NomeFile = nomeImmagine
        Mostra()
        pctAnteprima.Refresh()
    End Sub

    ''' <summary>
    ''' Button zoom scales about the origin, which is the image center, unlike the wheel; the two
    ''' buttons multiply and divide by the same 1.2, so they undo each other.
    ''' </summary>
    Private Sub btnZoom_Click(sender As Object, e As EventArgs) Handles btnZoomPiu.Click, btnZoomMeno.Click
        '--------------------------------------------------------------------
        Select Case True
            Case sender Is btnZoomPiu
                pScalaX *= 1.2
            Case sender Is btnZoomMeno
                pScalaX /= 1.2
        End Select

        pctAnteprima.Refresh()
    End Sub

    Private Sub ButtonX1_Click_2(sender As Object, e As EventArgs) Handles btnDesatura.Click
        filtro_Desatura()
    End Sub
    ''' <summary>
    ''' Does nothing when NomeFile is empty or missing. Otherwise it fits the image to the box: for
    ''' a 500x400 box and a 1000x600 image, width fit gives 0.5, the height of 300 fits, and the
    ''' margin brings the scale to 0.45.
    ''' </summary>
    Private Sub Mostra()
        If NomeFile <> "" Then
            If File.Exists(NomeFile) Then
                Dim nuovaImmagine As Image = CaricaImmagine(NomeFile)
                ' The new image is loaded before the old one is disposed, so Paint never sees a
                ' disposed pImmagine assigned.
                If pImmagine IsNot Nothing Then pImmagine.Dispose()
                pImmagine = nuovaImmagine
                W = GetSizeImmagine(NomeFile).Width
                H = GetSizeImmagine(NomeFile).Height
                pScalaX = pctAnteprima.Width / pImmagine.Width
                If pImmagine.Height * pScalaX > pctAnteprima.Height Then
                    pScalaX = pctAnteprima.Height / pImmagine.Height
                End If
                pScalaX *= 0.9
                ' Puts the origin, around which the image is centered, in the middle of the box.
                pDeltaX = pctAnteprima.Width / 2
                pDeltaY = pctAnteprima.Height / 2
                pListaP.Clear()
                Dim tx As Single = -Me.W / 2
                Dim ty As Single = -Me.H / 2
                ' The points were just cleared, so False avoids a second clear while entering
                ' rectangle mode.
                Modo_Cambia(E_Modo.MisuraA, False)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Public entry point that loads and shows the file after NomeFile has been set.
    ''' </summary>
    Public Sub New_Load()
        Mostra()
    End Sub
    ''' <summary>
    ''' btnRiquadro's checked state follows the mode: unchecked only in Seleziona, checked in every
    ''' drawing mode.
    ''' </summary>
    Private Sub Modo_Cambia(ByVal come As E_Modo, eliminaPunti As Boolean)
        '-------------------------------------------------
        Me.Modo = come
        If eliminaPunti Then
            pListaP.Clear()
        End If
        Select Case come
            Case E_Modo.Seleziona
                btnRiquadro.Checked = False
            Case Else
                btnRiquadro.Checked = True
        End Select
    End Sub

    ''' <summary>
    ''' Copies the Ritaglio area of the loaded image, at its own pixel size, into a new bitmap saved
    ''' at destinazione; it returns False instead of throwing.
    ''' </summary>
    Public Function ritagliaESalva(destinazione As String) As Boolean
        '------------------------------------------------------------------------------------
        Try
            Dim ritaglio As Rectangle = Me.Ritaglio
            ' A zero width or height makes the Bitmap constructor throw, which ends in the Catch
            ' and returns False.
            Using img As Drawing.Image = pImmagine.Clone, bmp As Bitmap = New Bitmap(ritaglio.Width, ritaglio.Height)
                Using graph As Graphics = Graphics.FromImage(bmp)
                    ' Source and destination rectangles are the same size, so pixels are copied
                    ' one to one without scaling.
                    graph.DrawImage(img, New Rectangle(0, 0, ritaglio.Width, ritaglio.Height), ritaglio, GraphicsUnit.Pixel)
                    img.Dispose()
                    bmp.Save(destinazione)
                End Using
            End Using
            Return True
        Catch ex As Exception
            ' Any failure returns False, including having no image loaded or being unable to write
            ' the destination.
            Return False
        End Try
    End Function

End Class

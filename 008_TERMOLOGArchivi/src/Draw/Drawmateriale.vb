' Renders a preview of a material's fill into a WinForms PictureBox. Materiale_DisegnaRiempimento
' paints an off-screen bitmap the size of the control and fills its client area. It uses a GDI+
' hatch brush chosen by TipoFill or, when TipoFill is 8, a hand-drawn pattern from Filler, then
' adds a silver border and an optional centred caption before swapping the bitmap into the
' control. Filler switches on an E_FILL_STANDARD value and draws rectangles, polygons, arcs and
' randomly jittered lines inside the box (ox, oy, l, h), choosing a horizontal or vertical layout
' by comparing l with h. Clippax and Clippay clamp coordinates so overrunning strokes stop at the
' box edge, and Ruota turns a four-point shape about its second point. Several patterns use Rnd,
' so repeated calls in one run place their marks differently.
Imports System
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports TERMOLOG.Archivi.Elementi
Namespace Draw

''' <summary>
''' Has no fields, so every result depends only on the arguments, and all output goes to the
''' PictureBox or Graphics passed in.
''' </summary>
Public Class DrawMateriale

#Region "DISEGNO MATERIALI NELLO STRATO"
    ''' <summary>
    ''' Paints the preview for one material: TipoFill chooses the fill, Simbolo the Filler pattern
    ''' when TipoFill is 8, and testo an optional caption. The bitmap takes pittura's outer Width
    ''' and Height, while the pattern rectangle r3 uses the client size, so any bitmap pixels beyond
    ''' the client area stay white.
    ''' </summary>
    Public Sub Materiale_DisegnaRiempimento(ByVal pittura As System.Windows.Forms.PictureBox, ByVal Spessore As Single, ByVal coloreSfondo As Integer, ByVal ColoreLinea As Integer, ByVal TipoFill As Integer, ByVal Simbolo As Integer, Optional ByVal testo As String = "")
        Dim topa As Drawing.Bitmap
        Dim buffer As Graphics
        Dim cololinea As Color
        Dim colosfondo As Color

        ' With On Error Resume Next a failing statement is skipped and execution continues with
        ' the next one, so an error leaves a partly drawn bitmap instead of reaching the caller.
        On Error Resume Next
        ' cololinea keeps the alpha taken from ColoreLinea and is used only for the caption text;
        ' the fills use the opaque copy cololinea1 built below.
        cololinea = Color.FromArgb(ColoreLinea)
        colosfondo = Color.White
        colosfondo = Color.FromArgb(coloreSfondo)
        ' Color.FromArgb(Integer) reads alpha from the top byte, so an RGB-only value such as
        ' &HFF0000 arrives fully transparent; rebuilding it with alpha 255 gives opaque red. The
        ' line colour gets the same treatment as cololinea1.
        colosfondo = Color.FromArgb(255, colosfondo.R, colosfondo.G, colosfondo.B)

        Dim Xin, Yin, Scalax, Scalaz As Single  'perchè devo ridimensionare il PictureBox, riferirmi sempre a 302x254
        Dim Wpt, Hpt As Single  'Solo per disegnarci le nuvolette sopra

        Scalax = 1
        Scalaz = 1
        ' Spessore is replaced by the client width here, so the value the caller passes has no
        ' effect on the drawing; Wpt becomes the client height.
        Spessore = pittura.ClientRectangle.Width
        Wpt = pittura.ClientRectangle.Height * Scalaz
        Xin = 0
        Yin = 0

        ' All drawing goes to this bitmap and it is assigned to the control only at the end, so
        ' the PictureBox never shows a half-drawn pattern.
        topa = New Drawing.Bitmap(pittura.Width, pittura.Height)
        buffer = Drawing.Graphics.FromImage(topa)
        buffer.Clear(System.Drawing.Color.White)
        ' High-quality smoothing and pixel offset anti-alias the diagonal lines and arcs of the
        ' patterns.
        buffer.SmoothingMode = SmoothingMode.HighQuality
        buffer.PixelOffsetMode = PixelOffsetMode.HighQuality
        Dim cololinea1 As Color = Color.FromArgb(ColoreLinea)
        cololinea1 = Color.FromArgb(255, cololinea1.R, cololinea1.G, cololinea1.B)
        Dim r3 As Drawing.Rectangle
        Dim ll As Single = 60
        Dim LL1 As Single = 30
        ' Rectangle takes integers, so the Single sizes are converted implicitly and any
        ' fractional part is rounded.
        r3 = New Drawing.Rectangle(Xin, Yin, Spessore * Scalax, Wpt)
        ' Simbolo is passed straight through as Filler's E_FILL_STANDARD value; every other
        ' TipoFill is handled by the stock hatches below.
        If TipoFill = 8 Then
            Me.Filler(buffer, Simbolo, cololinea1, Xin, Yin, Spessore * Scalax, Wpt, colosfondo)

        Else
            ' Hatches use cololinea1 over colosfondo. 0 is a plain background fill, 1 leaves the
            ' white cleared area, and 2 and 10 both give horizontal lines. A value with no case,
            ' such as 12, also leaves white.
            Select Case TipoFill
                Case 0
                    ' Each brush serves one FillRectangle and is disposed right after it.
                    Dim BndWidthBrush As New SolidBrush(colosfondo)
                    buffer.FillRectangle(BndWidthBrush, r3)
                    BndWidthBrush.Dispose()
                Case 1
                Case 2
                    Dim htBrush2 As HatchBrush = New HatchBrush(HatchStyle.Horizontal, cololinea1, colosfondo)
                    buffer.FillRectangle(htBrush2, r3)
                    htBrush2.Dispose()
                Case 3
                    Dim htBrush3 As HatchBrush = New HatchBrush(HatchStyle.Vertical, cololinea1, colosfondo)
                    buffer.FillRectangle(htBrush3, r3)
                    htBrush3.Dispose()
                Case 4
                    Dim htBrush4 As HatchBrush = New HatchBrush(HatchStyle.WideDownwardDiagonal, cololinea1, colosfondo)
                    buffer.FillRectangle(htBrush4, r3)
                    htBrush4.Dispose()
                Case 5
                    Dim htBrush5 As HatchBrush = New HatchBrush(HatchStyle.WideUpwardDiagonal, cololinea1, colosfondo)
                    buffer.FillRectangle(htBrush5, r3)
                    htBrush5.Dispose()
                Case 6
                    Dim htBrush6 As HatchBrush = New HatchBrush(HatchStyle.SmallGrid, cololinea1, colosfondo)
                    buffer.FillRectangle(htBrush6, r3)
                    htBrush6.Dispose()
                Case 7
                    Dim htBrush7 As HatchBrush = New HatchBrush(HatchStyle.Cross, cololinea1, colosfondo)
                    buffer.FillRectangle(htBrush7, r3)
                    htBrush7.Dispose()
                Case 9
                    Dim htBrush1 As HatchBrush = New HatchBrush(HatchStyle.Percent30, cololinea1, colosfondo)
                    buffer.FillRectangle(htBrush1, r3)
                    htBrush1.Dispose()
                Case 10
                    Dim htBrush10 As HatchBrush = New HatchBrush(HatchStyle.Horizontal, cololinea1, colosfondo)
                    buffer.FillRectangle(htBrush10, r3)
                    htBrush10.Dispose()
                Case 11
                    Dim htBrush11 As HatchBrush = New HatchBrush(HatchStyle.Weave, cololinea1, colosfondo)
                    buffer.FillRectangle(htBrush11, r3)
                    htBrush11.Dispose()
            End Select
        End If
        ' The outline comes after every fill branch, Filler included, so no pattern can cover it.
        buffer.DrawRectangle(Pens.Silver, r3)
        ' The caption brush uses cololinea with its original alpha, so a line colour whose top
        ' byte is 0 gives invisible text while the fill lines stay visible.
        If Not String.IsNullOrEmpty(testo) Then
            Dim brush1 As New SolidBrush(cololinea)
            Dim stringFormat1 As New StringFormat
            stringFormat1.LineAlignment = StringAlignment.Center
            stringFormat1.Alignment = StringAlignment.Center
            Dim font1 As New System.Drawing.Font("arial", 8.0!)
            ' With both alignments set to Center inside r3, the text sits in the middle of the
            ' client area; a string too long for the box wraps within r3.
            buffer.DrawString(testo, font1, brush1, r3, stringFormat1)
            font1.Dispose()
            brush1.Dispose()
            stringFormat1.Dispose()

        End If
        ' The old image is kept until the control refers to the new bitmap and only then disposed.
        ' From here on the new bitmap belongs to the PictureBox and is released by the next call.
        Dim vecchia As Image = pittura.Image
        pittura.Image = topa
        If vecchia IsNot Nothing Then vecchia.Dispose()
        ' The Graphics is disposed here. The new bitmap stays in use as the picture box image.
        buffer.Dispose()
    End Sub

    ''' <summary>
    ''' Clamps x into [x1, x2]: Clippax(-5, 0, 100) gives 0, Clippax(140, 0, 100) gives 100, and
    ''' values inside pass through. Filler applies it to computed endpoints so overrunning strokes
    ''' flatten onto the box edge.
    ''' </summary>
    Private Function Clippax(ByVal x As Single, ByVal x1 As Single, ByVal x2 As Single) As Single
        If x < x1 Then Return x1 Else If x > x2 Then Return x2 Else Return x
    End Function

    ''' <summary>
    ''' Same clamp for the vertical axis, with the same logic as Clippax.
    ''' </summary>
    Private Function Clippay(ByVal y As Single, ByVal y1 As Single, ByVal y2 As Single) As Single
        If y < y1 Then Return y1 Else If y > y2 Then Return y2 Else Return y
    End Function

    ''' <summary>
    ''' Rotates points 0 to 3 in place about point 1, which stays put because its offsets are zero;
    ''' both arrays need at least four entries. The angle is in radians, and with screen y pointing
    ''' down a positive angle turns the shape anticlockwise on screen: offset (1, 0) at pi / 2
    ''' becomes (0, -1), straight up.
    ''' </summary>
    Private Sub Ruota(ByVal xx() As Single, ByVal yy() As Single, ByVal angolo As Single)
        Dim qa As Integer
        Dim xt, yt As Single
        For qa = 0 To 3
            xt = (xx(qa) - xx(1)) * Math.Cos(angolo) + (yy(qa) - yy(1)) * Math.Sin(angolo)
            yt = -(xx(qa) - xx(1)) * Math.Sin(angolo) + (yy(qa) - yy(1)) * Math.Cos(angolo)
            xx(qa) = xx(1) + xt
            yy(qa) = yy(1) + yt
        Next
    End Sub


    ''' <summary>
    ''' Draws pattern Tipo in the box with top-left (ox, oy) and size l by h, using Colore for lines
    ''' and coloreBack for fills. ox and oy are ByVal, so the cases that step them along as cursors
    ''' change only local copies. A Tipo without a case draws nothing, leaving the caller's white
    ''' background.
    ''' </summary>
    Private Sub Filler(ByVal contesto As Graphics, ByVal Tipo As clCollezioneMateriali.E_FILL_STANDARD, ByVal Colore As Color, ByVal ox As Single, ByVal oy As Single, ByVal l As Single, ByVal h As Single, ByVal coloreBack As System.Drawing.Color)
        ' Errors are skipped statement by statement, so one failed draw call does not stop the
        ' rest of the pattern or the disposal of the pen and brush at the end.
        On Error Resume Next
        ' x and y are vertex buffers reused by the jittered shapes. Slot 0 is set to the last
        ' vertex so that drawing from t - 1 to t closes the outline.
        Dim x(40), y(40), p As Single
        Dim xs, ys, d, r As Single
        Dim j, t, L1, H1 As Single
        Dim q, qt, qx, qy As Integer
        Dim x1, y1, x2, y2, dx, dy, Angolo As Single
        Dim x3, y3 As Single    'coordinata inferiore sx della linea
        Dim x4, y4 As Single    'coordinata inferiore dx della linea
        Dim p1, p2 As PointF
        Dim p3, p4 As Point
        Dim cn As Single
        Dim NrMat, NrCol As Integer
        Dim r1 As Integer
        Dim pen As Pen
        pen = New Pen(Colore, 1)
        Dim sp, sv As Single
        Dim pi, pf As Point
        Dim rt As Rectangle
        ' rf is the whole box rounded to integers, used as the background fill by patterns that
        ' paint the full area first.
        Dim rf As Rectangle = New Rectangle(CInt(ox), CInt(oy), CInt(l), CInt(h))
        ' Angles below are written as degrees times p; for example p * 360 / 25 is a 14.4 degree
        ' step.
        p = 0.017453292 '3.14/180  Conversione gradi sessadecimali
        Dim BndWidthBrush As New SolidBrush(coloreBack)
        Select Case Tipo
            Case clCollezioneMateriali.E_FILL_STANDARD.E_FILL_PAVIMENTO
                ' Five tiles with gaps of l / 20. For l = 300, h = 50 the gap is 15 and the tile
                ' width is (300 - 4 * 15) / 5 = 48, so tiles start at 0, 63, 126, 189 and 252 and
                ' the last ends at 300. A square box takes the vertical branch.
                dy = l / 20
                dx = 5
                If l > h Then
                    ys = h
                    xs = (l - (dx - 1) * dy) / dx
                    For qy = 1 To dx
                        'RIPETIZIONE VERTICALE
                        contesto.FillRectangle(BndWidthBrush, ox, oy, xs, ys)
                        contesto.DrawRectangle(pen, ox, oy, xs, ys)
                        ox += xs + dy
                    Next
                Else
                    'RIPETIZIONE ORIZZONTALE
                    xs = l
                    ' The vertical branch still takes its gap from l: l = 30, h = 300 gives a gap
                    ' of 1.5 and a tile height of (300 - 6) / 5 = 58.8.
                    ys = (h - (dx - 1) * dy) / dx
                    For qy = 1 To dx
                        contesto.FillRectangle(BndWidthBrush, ox, oy, xs, ys)
                        contesto.DrawRectangle(pen, ox, oy, xs, ys)
                        oy += ys + dy
                    Next
                End If
            Case clCollezioneMateriali.E_FILL_STANDARD.E_FILL_SOLAIO
                ' Only a box wider than tall gets this pattern; otherwise the case draws nothing,
                ' not even the background.
                If l > h Then
                    'ORIZZONTALE
                    Dim hh1 As Single = h / 5
                    ' Proportions: a top band of height hh1 = h / 5 across the full width, a
                    ' central rib of width ll1 = 4 * hh1, equal spans ll2 on either side of the
                    ' rib, and a corner chamfer inso.
                    Dim hh2 As Single = h - hh1
                    Dim ll1 As Single = 4 * hh1
                    Dim ll2 As Single = (l - ll1) / 2
                    Dim inso As Single = h / 30
                    Dim lt As List(Of PointF) = New List(Of PointF)
                    ' Each point is built from the previous one, tracing clockwise on screen from
                    ' the top-left corner. The path runs across the top, down the band's right
                    ' end, left to the rib, down the rib with chamfered top and bottom corners,
                    ' back up, and left to the start. The rib lies between ox + ll2 and ox + ll2 +
                    ' ll1 and flares out by inso where it meets the band.
                    lt.Add(New PointF(ox, oy))
                    lt.Add(New PointF(lt(lt.Count - 1).X + l, lt(lt.Count - 1).Y))
                    lt.Add(New PointF(lt(lt.Count - 1).X, lt(lt.Count - 1).Y + hh1))
                    lt.Add(New PointF(lt(lt.Count - 1).X - (ll2 - inso), lt(lt.Count - 1).Y))
                    lt.Add(New PointF(lt(lt.Count - 1).X - inso, lt(lt.Count - 1).Y + inso))
                    lt.Add(New PointF(lt(lt.Count - 1).X, lt(lt.Count - 1).Y + hh2 - 2 * inso))
                    lt.Add(New PointF(lt(lt.Count - 1).X - inso, lt(lt.Count - 1).Y + inso))
                    lt.Add(New PointF(lt(lt.Count - 1).X - (ll1 - 2 * inso), lt(lt.Count - 1).Y))
                    lt.Add(New PointF(lt(lt.Count - 1).X - inso, lt(lt.Count - 1).Y - inso))
                    lt.Add(New PointF(lt(lt.Count - 1).X, lt(lt.Count - 1).Y - (hh2 - 2 * inso)))
                    lt.Add(New PointF(lt(lt.Count - 1).X - inso, lt(lt.Count - 1).Y - inso))
                    lt.Add(New PointF(ox, lt(lt.Count - 1).Y))
                    contesto.FillPolygon(BndWidthBrush, lt.ToArray)
                    contesto.DrawPolygon(pen, lt.ToArray)
                    ' Each side span gets a grid of block outlines wb = ll2 / 3 wide and hb = hh2
                    ' / 6 tall, spaced by sfridd = hh1 / 5. With l = 300, h = 50 this gives hh1 =
                    ' 10, ll1 = 40, ll2 = 130, wb ≈ 43.3, hb ≈ 6.7 and sfridd = 2.
                    Dim wb As Single = ll2 / 3
                    Dim hb As Single = hh2 / 6
                    Dim sfridd As Single = hh1 / 5
                    'PARTE DESTRA BLOCCHI
                    For k As Integer = 1 To 10
                        For i As Integer = 1 To 10
                            Dim shape As Rectangle = New Rectangle(CInt(ox + (ll2 + ll1) + sfridd + xs), CInt(oy + hh1 + sfridd + ys), CInt(wb), CInt(hb))
                            If shape.Right > ox + l Then
                                shape = New Rectangle(CInt(ox + (ll2 + ll1) + sfridd + xs), CInt(oy + hh1 + sfridd + ys), CInt(ox + l - shape.Left), CInt(hb))
                            End If
                            If shape.Bottom > oy + h Then
                                shape = New Rectangle(shape.Left, shape.Top, shape.Width, CInt((oy + h) - shape.Top))
                            End If
                            contesto.DrawRectangle(pen, shape)
                            xs += wb + sfridd
                        Next
                        ys += hb + sfridd
                        xs = 0
                    Next
                    ' Both offsets return to 0 so the left grid starts from the same top row as
                    ' the right one.
                    xs = 0
                    ys = 0
                    'PARTE SINISTRA BLOCCHI
                    For k As Integer = 1 To 10
                        For i As Integer = 1 To 10
                            ' The left grid walks leftward, with the first block ending sfridd
                            ' before ox + ll2 and xs growing negative. In the example, blocks
                            ' start near 84.7, 39.3 and -6. The one straddling ox is trimmed to
                            ' run from ox (0 to 37), and blocks lying wholly left of ox fail the
                            ' test below and are not drawn.
                            Dim shape As Rectangle = New Rectangle(CInt(ox + ll2 - sfridd + xs - wb), CInt(oy + hh1 + sfridd + ys), CInt(wb), CInt(hb))
                            If shape.Left < ox And shape.Right > ox Then
                                shape = New Rectangle(CInt(ox), CInt(oy + hh1 + sfridd + ys), CInt(Math.Abs(ox - shape.Right)), CInt(hb))
                            End If
                            If shape.Bottom > oy + h Then
                                shape = New Rectangle(shape.Left, shape.Top, shape.Width, CInt((oy + h) - shape.Top))
                            End If
                            If shape.Left >= ox And shape.Right >= ox Then contesto.DrawRectangle(pen, shape)
                            xs -= wb + sfridd
                        Next
                        ys += hb + sfridd
                        xs = 0
                    Next
                End If
            Case clCollezioneMateriali.E_FILL_STANDARD.E_FILL_CLS
                contesto.FillRectangle(BndWidthBrush, rf)
                ' The box is split into NrMat rows by NrCol cells (5 x 10 when wider than tall, 10
                ' x 3 otherwise), and each cell gets one small triangle. Its base r and height d
                ' are fixed at 3 pixels whatever the box size.
                d = 3
                r = 3
                If l > h Then
                    NrMat = 5
                    NrCol = 10
                Else
                    NrMat = 10
                    NrCol = 3
                End If
                x2 = ox
                y2 = oy
                For q = 1 To NrMat
                    x2 = ox
                    For qt = 1 To NrCol
                        pi = New Point(Clippax(x2 + l / NrCol * Rnd(), ox, ox + l), Clippay(y2 + h / NrMat * Rnd(), oy, oy + h))
                        pf = New Point(Clippax(x2 + l / NrCol * Rnd(), ox, ox + l), Clippay(y2 + h / NrMat * Rnd(), oy, oy + h))
                        ' Vertex 1 is a random point in the current cell, and vertices 2 and 3
                        ' form a triangle with base r and its apex d above the base midpoint.
                        ' Copying vertex 3 into slot 0 lets the t loop draw edges 0-1, 1-2 and 2-3
                        ' as a closed outline.
                        x(1) = x2 + l / NrCol * Rnd()
                        y(1) = y2 + h / NrMat * Rnd()
                        x(2) = x(1) + r
                        y(2) = y(1)
                        x(3) = x(1) + r / 2
                        y(3) = y(1) - d
                        x(0) = x(3)
                        y(0) = y(3)
                        ' Rnd is in [0, 1), so each triangle turns by less than 1.52 radians
                        ' (about 87 degrees) about vertex 1, and its endpoints are then clamped to
                        ' the box.
                        Angolo = 1.52 * Rnd()
                        Ruota(x, y, Angolo)
                        For t = 1 To 3
                            pi = New Point(Clippax(x(t - 1), ox, ox + l), Clippay(y(t - 1), oy, oy + h))
                            pf = New Point(Clippax(x(t), ox, ox + l), Clippay(y(t), oy, oy + h))
                            contesto.DrawLine(pen, pi, pf)
                        Next
                        x2 = x2 + l / NrCol
                    Next
                    y2 = y2 + h / NrMat
                Next
            Case clCollezioneMateriali.E_FILL_STANDARD.E_FILL_LEGNO
                contesto.FillRectangle(BndWidthBrush, rf)
                d = 3
                r = 3
                If l > h Then
                    NrMat = 3
                    NrCol = 10
                Else
                    NrMat = 10
                    NrCol = 3
                End If
                If l > h Then
                    ' t is one twentieth of the longer side and sets the first ring's size; for l
                    ' = 300 it is 15.
                    t = l / 20
                Else : t = h / 20
                End If
                ' The ring centre is placed at random near the top-left corner, up to 1.9 * t
                ' right and 2.5 * t down, so every ring is centred close to that corner.
                x2 = ox + t * 1.9 * Rnd()
                y2 = oy + t * 2.5 * Rnd()
                q = ox
                qt = oy
                cn = 1

                For q = 1 To 10
                    j = 0
                    'costruzione dell pattern
                    For qt = 1 To 25
                        x(qt) = x2 + t * Math.Cos(j) * (1 - Rnd() / 8) * 1.35
                        y(qt) = y2 + t * Math.Sin(j) * (1 - Rnd() / 8) * 2
                        j += p * 360 / 25
                    Next
                    x(0) = x(25)
                    y(0) = y(25)
                    For qt = 1 To 25
                        pi = New Point(Clippax(x(qt - 1), ox, ox + l), Clippay(y(qt - 1), oy, oy + h))
                        pf = New Point(Clippax(x(qt), ox, ox + l), Clippay(y(qt), oy, oy + h))
                        contesto.DrawLine(pen, pi, pf)
                    Next
                    ' Each ring is 1.45 times the last, so the tenth is about 1.45^9 ≈ 28 times
                    ' the first. With t = 15 its horizontal radius is near 570 pixels, and the
                    ' parts outside the box are clamped along its edges.
                    t = t * 1.45
                Next

            Case clCollezioneMateriali.E_FILL_STANDARD.E_FILL_NODOAPE
                contesto.FillRectangle(BndWidthBrush, rf)
                ' p is recomputed here as pi / 180, taken from Atan(1) * 4.
                p = Math.Atan(1) * 4 / 180
                cn = 1
                If l > h Then
                    ' A honeycomb of hexagons with circumradius t. When the box is wider than
                    ' tall, t = h / (9 * cos 30 degrees), so each hexagon is 2 * t * cos 30 = 2 *
                    ' h / 9 tall. For h = 45 and l = 300: t ≈ 5.77, hexagon height 10, q = 300 /
                    ' (3.5 * 5.77) ≈ 15 columns after rounding, and qt = 4.
                    t = h / (3 * Math.Cos(30 * p)) / 3
                    y1 = t * Math.Cos(30 * p)
                    q = l / (t * (3 + Math.Sin(30 * p)))
                    qt = CInt(h / (3 * y1)) + 1
                Else
                    t = l / (3 * Math.Cos(30 * p)) / 3
                    y1 = t * Math.Cos(30 * p)
                    qt = h / (t * (3 + Math.Sin(30 * p)))
                    q = CInt(l / (3 * y1)) + 1
                End If

                j = 0
                x2 = ox
                y2 = oy
                ' x2 and y2 keep the box origin for clamping, while ox and oy become the centre of
                ' the current hexagon. The first centre is one radius in from the left and half a
                ' hexagon height down.
                ox = ox + t
                oy = oy + t * Math.Cos(30 * p)
                ' Rows stop once the next row's centre passes the bottom edge, and cells beyond
                ' the right edge are clamped onto it. In the h = 45 example, row centres fall at
                ' 5, 15, 25, 35 and 45, and the row at 55 is never drawn.
                For qx = 1 To qt * 4
                    cn = 1
                    For r1 = 1 To q * 4
                        For qy = 1 To 6
                            ' Vertices sit at 0, 60 ... 300 degrees around the centre; from the
                            ' second vertex on, each is joined to the previous one, giving five
                            ' edges.
                            x1 = ox + t * Math.Cos(j)
                            y1 = oy + t * Math.Sin(j)
                            If qy > 1 Then
                                p1 = New PointF(Clippax(x1, x2, x2 + l), Clippay(y1, y2, y2 + h))
                                p2 = New PointF(Clippax(x3, x2, x2 + l), Clippay(y3, y2, y2 + h))
                                contesto.DrawLine(pen, p1, p2)
                            End If
                            x3 = x1
                            y3 = y1
                            'disegno dei lati
                            j = j + 60 * p
                        Next
                        j = 0
                        y4 = oy
                        ' This edge joins the 300 degree vertex back to the 0 degree vertex (ox +
                        ' t, oy), completing the hexagon.
                        p1 = New PointF(Clippax(x1, x2, x2 + l), Clippay(y1, y2, y2 + h))
                        p2 = New PointF(Clippax(ox + t, x2, x2 + l), Clippay(y4, y2, y2 + h))
                        contesto.DrawLine(pen, p1, p2)

                        ' The next centre is 1.5 * t to the right and half a hexagon height down
                        ' or up in turn, so neighbouring columns interlock; cn flips the direction
                        ' each time.
                        ox = ox + t * (1 + Math.Sin(30 * p))
                        oy = oy + t * Math.Cos(30 * p) * cn
                        cn = -cn
                    Next
                    If cn < 0 Then oy = oy + t * Math.Cos(30 * p) * cn
                    ' A new row restarts at the left and moves down one full hexagon height.
                    ox = x2 + t
                    oy = oy + t * Math.Cos(30 * p) * 2
                    If ox > x2 + l Then Exit For
                    If oy > y2 + h Then Exit For
                Next

            Case clCollezioneMateriali.E_FILL_STANDARD.E_FILL_MATTONEPIENO
                d = 3
                r = 3
                cn = 1
                If l > h Then
                    NrMat = 3
                    NrCol = 10
                Else
                    NrMat = 10
                    NrCol = 2
                End If
                ' Mortar gaps are one twelfth of a brick pitch, sp across and sv down, and L1 and
                ' H1 are the brick sizes left after NrCol + 1 and NrMat + 1 gaps. For l = 300, h =
                ' 60 (3 x 10): sp = 2.5, sv ≈ 1.67, L1 = 27.25, H1 ≈ 17.8.
                sp = l / NrCol / 12
                sv = h / NrMat / 12
                L1 = (l - sp * (NrCol + 1)) / NrCol
                H1 = (h - sv * (NrMat + 1)) / NrMat

                x2 = ox
                y2 = oy
                ' Each pass lays two courses, a full one and a staggered one, and moves down h /
                ' NrMat + sv after each. That gives 2 * NrMat courses, and those below the bottom
                ' are clamped onto the edge. In the example, course tops fall near 1.7, 23.3 and
                ' 45, and the next one is past 60.
                For q = 1 To NrMat
                    x2 = ox + sp
                    For qt = 1 To NrCol
                        t = 1
                        pi = New Point(Clippax(x2, ox, ox + l), Clippay(y2 + sv, oy, oy + h))
                        pf = New Point(Clippax(x2 + L1, ox, ox + l), Clippay(y2 + sv + H1, oy, oy + h))
                        ' Corners are clamped before the rectangle is built, so a brick crossing
                        ' an edge is cut at it and one wholly outside collapses to zero width or
                        ' height.
                        rt = New Rectangle(pi.X, pi.Y, pf.X - pi.X, pf.Y - pi.Y)
                        contesto.FillRectangle(BndWidthBrush, rt)
                        contesto.DrawRectangle(pen, rt)
                        x2 = x2 + L1 + sp
                    Next
                    x2 = ox + sp
                    y2 = y2 + h / NrMat + sv
                    ' The staggered course has NrCol + 1 pieces: a half brick of width L1 / 2 - sp
                    ' / 2 at each end with full bricks between, which shifts the joints half a
                    ' brick from the course above.
                    For qt = 1 To NrCol + 1
                        If qt = 1 Or qt = NrCol + 1 Then
                            pi = New Point(Clippax(x2, ox, ox + l), Clippay(y2 + sv, oy, oy + h))
                            pf = New Point(Clippax(x2 + L1 / 2 - sp / 2, ox, ox + l), Clippay(y2 + sv + H1, oy, oy + h))
                            rt = New Rectangle(pi.X, pi.Y, pf.X - pi.X, pf.Y - pi.Y)
                            contesto.FillRectangle(BndWidthBrush, rt)
                            contesto.DrawRectangle(pen, rt)
                            x2 = x2 + L1 / 2 + sp / 2
                        Else
                            pi = New Point(Clippax(x2, ox, ox + l), Clippay(y2 + sv, oy, oy + h))
                            pf = New Point(Clippax(x2 + L1, ox, ox + l), Clippay(y2 + sv + H1, oy, oy + h))
                            rt = New Rectangle(pi.X, pi.Y, pf.X - pi.X, pf.Y - pi.Y)
                            contesto.FillRectangle(BndWidthBrush, rt)
                            contesto.DrawRectangle(pen, rt)
                            x2 = x2 + L1 + sp
                        End If
                    Next
                    y2 = y2 + h / NrMat + sv
                Next
            Case clCollezioneMateriali.E_FILL_STANDARD.E_FILL_MATTONEPIENO_2  'SFALSATO 
                d = 3
                r = 3
                cn = 1
                If l > h Then
                    NrMat = 3
                    NrCol = 10
                Else
                    NrMat = 10
                    NrCol = 2
                End If
                sp = l / NrCol / 12
                sv = h / NrMat / 12
                L1 = (l - sp * (NrCol + 1)) / NrCol
                H1 = (h - sv * (NrMat + 1)) / NrMat

                x2 = ox
                y2 = oy
                For q = 1 To NrMat
                    x2 = ox + sp
                    For qt = 1 To NrCol
                        t = 1
                        pi = New Point(Clippax(x2, ox, ox + l), Clippay(y2 + sv, oy, oy + h))
                        pf = New Point(Clippax(x2 + L1, ox, ox + l), Clippay(y2 + sv + H1, oy, oy + h))
                        rt = New Rectangle(pi.X, pi.Y, pf.X - pi.X, pf.Y - pi.Y)
                        contesto.FillRectangle(BndWidthBrush, rt)
                        contesto.DrawRectangle(pen, rt)
                        x2 = x2 + L1 + sp
                    Next
                    x2 = ox + sp
                    y2 = y2 + h / NrMat + sv
                    ' The second course here is one band from ox + sp: its far end x2 + l - sp
                    ' equals ox + l and is clamped to ox + l - sp, keeping the same side margins
                    ' as the brick course.
                    pi = New Point(Clippax(x2, ox, ox + l), Clippay(y2 + sv, oy, oy + h))
                    pf = New Point(Clippax(x2 + l - sp, ox, ox + l - sp), Clippay(y2 + sv + H1, oy, oy + h))
                    rt = New Rectangle(pi.X, pi.Y, pf.X - pi.X, pf.Y - pi.Y)
                    contesto.FillRectangle(BndWidthBrush, rt)
                    contesto.DrawRectangle(pen, rt)
                    y2 = y2 + h / NrMat + sv
                Next

            Case clCollezioneMateriali.E_FILL_STANDARD.E_FILL_MATTONEFORATO
                'RIPETIZIONE
                sv = l / 12
                ' RF1 is the box, and every piece is intersected with it so that parts beyond the
                ' edge are cut off. sv is a twelfth of the short side, and xs is the hole size
                ' that fits two holes and three gaps across it: l = 24 gives sv = 2 and xs = 9.
                Dim RF1 As RectangleF = New RectangleF(ox, oy, l, h)
                If h > l Then
                    'disegno in verticale
                    xs = (l - sv * 3) / 2
                    ' A block holds three rows of two holes, so its length is 3 * xs + 4 * sv (35
                    ' when l = 24). The inner loop moves oy by xs + sv per row plus a final sv, so
                    ' consecutive blocks abut exactly.
                    Dim altezzatot As Single = xs * 3 + sv * 4
                    For q = 1 To 10
                        Dim RF2 As RectangleF = New RectangleF(ox, oy, l, altezzatot)
                        RF2.Intersect(RF1)
                        contesto.FillRectangle(BndWidthBrush, RF2)
                        contesto.DrawRectangle(pen, RF2.Left, RF2.Top, RF2.Width, RF2.Height)
                        For r = 1 To 3
                            RF2 = New RectangleF(ox + sv, oy + sv, xs, xs)
                            RF2.Intersect(RF1)
                            ' Holes are filled with plain white, not with coloreBack.
                            contesto.FillRectangle(Brushes.White, RF2)
                            contesto.DrawRectangle(pen, RF2.Left, RF2.Top, RF2.Width, RF2.Height)  'disegno in verticale
                            RF2 = New RectangleF(ox + xs + 2 * sv, oy + sv, xs, xs)
                            RF2.Intersect(RF1)
                            contesto.FillRectangle(Brushes.White, RF2)
                            contesto.DrawRectangle(pen, RF2.Left, RF2.Top, RF2.Width, RF2.Height)
                            oy += xs + sv
                        Next
                        oy = oy + sv
                    Next
                Else
                    ' For a wide box the block is turned sideways: sv and xs come from h, and the
                    ' holes step along x in two rows.
                    sv = h / 12
                    xs = (h - sv * 3) / 2
                    Dim altezzatot As Single = xs * 3 + sv * 4
                    For q = 1 To 10
                        ' The block rectangle keeps width l and height altezzatot, so after the
                        ' intersect it runs from the current ox to the right edge over the full
                        ' height. Each new block repaints only the area right of its start, which
                        ' leaves earlier holes intact, and the left side of its outline marks the
                        ' joint.
                        Dim RF2 As RectangleF = New RectangleF(ox, oy, l, altezzatot)
                        RF2.Intersect(RF1)
                        contesto.FillRectangle(BndWidthBrush, RF2)
                        contesto.DrawRectangle(pen, RF2.Left, RF2.Top, RF2.Width, RF2.Height)
                        For r = 1 To 3
                            RF2 = New RectangleF(ox + sv, oy + sv, xs, xs)
                            RF2.Intersect(RF1)
                            contesto.FillRectangle(Brushes.White, RF2)
                            contesto.DrawRectangle(pen, RF2.Left, RF2.Top, RF2.Width, RF2.Height)
                            RF2 = New RectangleF(ox + sv, oy + sv + xs + sv, xs, xs)
                            RF2.Intersect(RF1)
                            contesto.FillRectangle(Brushes.White, RF2)
                            contesto.DrawRectangle(pen, RF2.Left, RF2.Top, RF2.Width, RF2.Height)
                            ox += xs + sv
                        Next
                        ox = ox + sv
                    Next
                End If
            Case clCollezioneMateriali.E_FILL_STANDARD.E_FILL_ROCCIA

                contesto.FillRectangle(BndWidthBrush, rf)
                NrMat = 10
                NrCol = 3
                x2 = ox
                y2 = oy
                If l > h Then
                    'orizzontale
                    L1 = l / NrMat
                    ' Stones are laid in NrMat = 10 slices along the long side, each split across
                    ' into NrCol = 3 bands; L1 is the slice width and H1 = L1 / 2 the stone's
                    ' horizontal radius.
                    H1 = L1 / 2
                    sp = ox
                    For r = 1 To NrMat
                        'DIVISIONE DELL'ALTEZZA DELLO SPAZIO
                        Dim A1 As Single = h / CInt(Int(3 * Rnd() + 3))
                        Dim A2 As Single = h / CInt(Int(3 * Rnd() + 3))
                        Dim A3 As Single = h - (A1 + A2)
                        y2 = oy + A1 / 2
                        ' sp moves half a slice before and half a slice after each column, so
                        ' stone centres sit at the middle of each slice.
                        sp = sp + L1 / 2
                        For r1 = 1 To NrCol
                            ' A stone's vertical radius is half its band, and y2 steps from band
                            ' centre to band centre below, so the three stones stack over the full
                            ' height.
                            xs = Choose(r1, A1, A2, A3) / 2
                            j = 0
                            For q = 1 To 10
                                ' Ten vertices at 36 degree steps, each radius cut at random by up
                                ' to a third; slot 0 copies vertex 10 to close the outline.
                                x(q) = sp + H1 * Math.Cos(j) * (1 - Rnd() / 3)
                                y(q) = y2 + xs * Math.Sin(j) * (1 - Rnd() / 3)
                                j = j + p * (36)
                            Next
                            x(0) = x(10)
                            y(0) = y(10)
                            For q = 1 To 10
                                pi = New Point(Clippax(x(q - 1), ox, ox + l), Clippay(y(q - 1), oy, oy + h))
                                pf = New Point(Clippax(x(q), ox, ox + l), Clippay(y(q), oy, oy + h))
                                contesto.DrawLine(pen, pi, pf)
                            Next
                            If r1 = 1 Then
                                y2 += A1 / 2 + A2 / 2
                            ElseIf r1 = 2 Then
                                y2 += A2 / 2 + A3 / 2
                            End If
                        Next

                        sp = sp + L1 / 2
                    Next
                Else
                    ' For a box that is not wider than tall, the layout is the same with the axes
                    ' swapped: slices run down the height and bands across the width.
                    H1 = h / NrMat
                    L1 = H1 / 2
                    sv = oy
                    For r = 1 To NrMat
                        'DIVISIONE DELL'ALTEZZA DELLO SPAZIO
                        Dim A1 As Single = l / CInt(Int(3 * Rnd() + 3))
                        Dim A2 As Single = l / CInt(Int(3 * Rnd() + 3))
                        Dim A3 As Single = l - (A1 + A2)
                        x2 = ox + A1 / 2
                        sv = sv + H1 / 2
                        For r1 = 1 To NrCol
                            xs = Choose(r1, A1, A2, A3) / 2
                            j = 0
                            For q = 1 To 10
                                x(q) = x2 + xs * Math.Cos(j) * (1 - Rnd() / 3)
                                y(q) = sv + L1 * Math.Sin(j) * (1 - Rnd() / 3)
                                j = j + p * (36)
                            Next
                            x(0) = x(10)
                            y(0) = y(10)
                            For q = 1 To 10
                                pi = New Point(Clippax(x(q - 1), ox, ox + l), Clippay(y(q - 1), oy, oy + h))
                                pf = New Point(Clippax(x(q), ox, ox + l), Clippay(y(q), oy, oy + h))
                                contesto.DrawLine(pen, pi, pf)
                            Next
                            If r1 = 1 Then
                                x2 += A1 / 2 + A2 / 2
                            ElseIf r1 = 2 Then
                                x2 += A2 / 2 + A3 / 2
                            End If
                        Next

                        sv = sv + H1 / 2
                    Next
                End If
            Case clCollezioneMateriali.E_FILL_STANDARD.E_FILL_VETRO
                contesto.FillRectangle(BndWidthBrush, rf)
                ' Strokes run along the middle of the long side, and r = 0.7 of the short side
                ' sets both stroke size and spacing.
                If l > h Then
                    x2 = ox
                    y2 = oy + (h / 2)
                    r = h * 0.7
                Else
                    x2 = ox + (l / 2)
                    y2 = oy
                    r = l * 0.7
                End If
                cn = 1
                For q = 1 To 30
                    cn = -cn 'alternatore per i segni 
                    'A // S
                    dx = r * Math.Cos(0.7853) * (1 - Rnd())
                    x(1) = x2 - dx
                    y(1) = y2 + dx
                    x(2) = x2 + dx
                    y(2) = y2 - dx
                    For t = 2 To 2
                        ' The single pass with t = 2 just reuses the t - 1 to t indexing. A stroke
                        ' is drawn only when both ends are inside the box, so one crossing an edge
                        ' is dropped rather than clamped. For example, the first slash, centred on
                        ' the left edge, is dropped unless dx is 0.
                        If x(t) < ox Or x(t) > ox + l Or x(t - 1) < ox Or x(t - 1) > ox + l Then
                        Else
                            If y(t) < oy Or y(t) > oy + h Or y(t - 1) < oy Or y(t - 1) > oy + h Then
                            Else
                                pi = New Point(Clippax(x(t - 1), ox, ox + l), Clippay(y(t - 1), oy, oy + h))
                                pf = New Point(Clippax(x(t), ox, ox + l), Clippay(y(t), oy, oy + h))
                                contesto.DrawLine(pen, pi, pf)
                            End If
                        End If
                    Next
                    'B // S
                    'spostamento angolo
                    If cn = 1 Then
                        ' The short second stroke is parallel to the slash, one third of dx long
                        ' along each axis, and shifted r / 10 off it. It starts from the
                        ' lower-left end and sits below when cn is 1, or from the upper-right end
                        ' and sits above otherwise; cn flips each pass and starts at -1.
                        y(1) = y(1) + (r / 10)
                        x(2) = x2 - dx + (dx / 3)
                        y(2) = y2 + dx - (dx / 3) + (r / 10)
                    Else
                        x(1) = x2 + dx
                        y(1) = y2 - dx - (r / 10)
                        x(2) = x2 + dx - (dx / 3)
                        y(2) = y2 - dx + (dx / 3) - (r / 10)
                    End If

                    For t = 2 To 2
                        If x(t) < ox Or x(t) > ox + l Or x(t - 1) < ox Or x(t - 1) > ox + l Then
                        Else
                            If y(t) < oy Or y(t) > oy + h Or y(t - 1) < oy Or y(t - 1) > oy + h Then
                            Else
                                pi = New Point(Clippax(x(t - 1), ox, ox + l), Clippay(y(t - 1), oy, oy + h))
                                pf = New Point(Clippax(x(t), ox, ox + l), Clippay(y(t), oy, oy + h))
                                contesto.DrawLine(pen, pi, pf)
                            End If
                        End If
                    Next
                    ' Centres advance by between r / 2 and r, so the 30 passes run along the box
                    ' and beyond it, and strokes outside are dropped by the test above.
                    If l > h Then
                        x2 = x2 + (r * (1 - Rnd() / 2))
                    Else
                        y2 = y2 + (r * (1 - Rnd() / 2))
                    End If
                Next
            Case clCollezioneMateriali.E_FILL_STANDARD.E_FILL_PLASTICA
                contesto.FillRectangle(BndWidthBrush, rf)
                x2 = ox
                y2 = oy
                If l > h Then
                    ' Ten groups of three parallel slanted lines, each from (x2 + sv, top) to (x2,
                    ' bottom), with sv = l / 20. Lines in a group are sv / 3 apart and groups
                    ' start 2 * sv apart, so the ten groups span l. For l = 300, lines start at x
                    ' 0, 5 and 10, then 30, 35 and 40, and the last group's tops reach 295.
                    sv = l / 20
                    y1 = oy
                    y4 = oy + h
                    x1 = x2 + sv
                    x4 = x2
                    For q = 1 To 10
                        x1 = x2 + sv
                        x4 = x2
                        x2 += sv / 3
                        p3 = New Point(x1, y1)
                        p4 = New Point(x4, y4)
                        contesto.DrawLine(pen, p3, p4)
                        x1 = x2 + sv
                        x4 = x2
                        x2 += sv / 3
                        p3 = New Point(x1, y1)
                        p4 = New Point(x4, y4)
                        contesto.DrawLine(pen, p3, p4)
                        x1 = x2 + sv
                        x4 = x2
                        x2 += sv / 3
                        p3 = New Point(x1, y1)
                        p4 = New Point(x4, y4)
                        contesto.DrawLine(pen, p3, p4)
                        x2 += sv
                    Next
                Else
                    ' For a box that is not wider than tall, the same groups step down the height,
                    ' each line running from (ox, y2 + sv) to (ox + l, y2).
                    sv = h / 20
                    x1 = ox
                    x4 = ox + l
                    y1 = y2 + sv
                    y4 = y2
                    For q = 1 To 10
                        y1 = y2 + sv
                        y4 = y2
                        y2 += sv / 3
                        p3 = New Point(x1, y1)
                        p4 = New Point(x4, y4)
                        contesto.DrawLine(pen, p3, p4)
                        y1 = y2 + sv
                        y4 = y2
                        y2 += sv / 3
                        p3 = New Point(x1, y1)
                        p4 = New Point(x4, y4)
                        contesto.DrawLine(pen, p3, p4)
                        y1 = y2 + sv
                        y4 = y2
                        y2 += sv / 3
                        p3 = New Point(x1, y1)
                        p4 = New Point(x4, y4)
                        contesto.DrawLine(pen, p3, p4)
                        y2 += sv
                    Next
                End If
            Case clCollezioneMateriali.E_FILL_STANDARD.E_FILL_ISOLANTE
                contesto.FillRectangle(BndWidthBrush, rf)
                x2 = ox
                y2 = oy
                If l > h Then
                    NrMat = 60
                Else
                    NrMat = 60
                End If
                If l > h Then
                    t = l / NrCol
                Else
                    t = h / NrMat
                End If
                sv = IIf(l > h, l, h)
                j = 0.4
                ' At most 50 steps of t = h/8 are drawn, covering about 6.25 * h. A 300 x 30 box
                ' is patterned only to about x = 188. Exit For ends the pattern once the next step
                ' would cross the far edge.
                For q = 1 To 50
                    ' For a wide box t = h / 8, and each step of t draws a top quarter arc, a
                    ' bottom half arc and slanted lines between them, so the steps join into a
                    ' continuous wave; the first step also adds a line at the left end.
                    If l > h Then
                        t = h / 8
                        contesto.DrawArc(pen, CInt(x2), CInt(y2), CInt(t), CInt(t), 180, 90)
                        contesto.DrawArc(pen, CInt(x2 + t / 2), CInt(y2 + h - t), CInt(t), CInt(t), 180, -180)
                        contesto.DrawLine(pen, x2 + t, y2 + t / 2, x2 + t + (t / 2), y2 + h - (t / 2))
                        If q = 1 Then contesto.DrawLine(pen, x2, y2 + t / 2, x2 + t / 2, y2 + h - t / 2)
                        contesto.DrawLine(pen, x2 + t, y2 + t / 2, x2 + t / 2, y2 + h - t / 2)
                        x2 = x2 + t
                        If x2 > ox + l - t Then Exit For
                        ' The next step's top arc is drawn only after the exit test, so no arc is
                        ' begun for a step that is not drawn.
                        contesto.DrawArc(pen, CInt(x2), CInt(y2), CInt(t), CInt(t), 0, -90)
                    Else
                        ' For a tall box the wave is turned sideways: t = l / 4, the arcs sit
                        ' against the left and right sides, and the steps move down by t until y2
                        ' passes oy + h - t / 2.
                        t = l / 4
                        If q = 1 Then contesto.DrawArc(pen, CInt(x2 + l - t), CInt(y2 + t / 2 - t), CInt(t), CInt(t), 90, -90)
                        contesto.DrawArc(pen, CInt(x2), CInt(y2), CInt(t), CInt(t), 90, 180)
                        contesto.DrawArc(pen, CInt(x2 + l - t), CInt(y2 + t / 2), CInt(t), CInt(t), 0, -90)
                        contesto.DrawLine(pen, x2 + (t / 2), y2, (x2 + l - t / 2), y2 + t / 2)
                        contesto.DrawLine(pen, x2 + (t / 2), y2 + t, x2 + l - (t / 2), y2 + t / 2)
                        y2 = y2 + t
                        If y2 > oy + h - t / 2 Then Exit For
                        contesto.DrawArc(pen, CInt(x2 + l - t), CInt(y2 + t / 2 - t), CInt(t), CInt(t), 90, -90)
                    End If
                Next
            Case clCollezioneMateriali.E_FILL_STANDARD.E_FILL_PUNTINATO
                contesto.FillRectangle(BndWidthBrush, rf)
                d = 3
                r = 3
                ' A grid of 5 x 20 cells, or 20 x 5 when the box is not wider than tall, with one
                ' short line per cell whose two ends are random points in that cell, clamped to
                ' the box.
                If l > h Then
                    NrMat = 5
                    NrCol = 20
                Else
                    NrMat = 20
                    NrCol = 5
                End If
                x2 = ox
                y2 = oy
                For r = 1 To NrMat
                    x2 = ox
                    For r1 = 1 To NrCol
                        pi = New Point(Clippax(x2 + l / NrCol * Rnd(), ox, ox + l), Clippay(y2 + h / NrMat * Rnd(), oy, oy + h))
                        pf = New Point(Clippax(x2 + l / NrCol * Rnd(), ox, ox + l), Clippay(y2 + h / NrMat * Rnd(), oy, oy + h))
                        contesto.DrawLine(pen, pi, pf)
                        x2 = x2 + l / NrCol
                    Next
                    y2 = y2 + h / NrMat
                Next
            Case clCollezioneMateriali.E_FILL_STANDARD.E_FILL_BARRIERA_VAPORE
                Dim fd As Boolean
                ' Eleven stripes across the long side alternate open and black, starting open
                ' because fd begins False, so stripes 2, 4 ... 10 are filled with Brushes.Black
                ' rather than Colore. NrMat holds the stripe thickness rounded to whole pixels: h
                ' = 100 gives 9, and eleven stripes cover 99 pixels. A square box takes the Else
                ' branch.
                If l < h Then
                    NrMat = CInt(h / 11)
                    For q = 1 To 11
                        If (fd) Then contesto.FillRectangle(Brushes.Black, ox, oy, l, CSng(NrMat))
                        contesto.DrawRectangle(pen, ox, oy, l, CSng(NrMat))
                        oy += NrMat
                        fd = Not fd
                    Next
                Else
                    NrMat = CInt(l / 11)
                    For q = 1 To 11
                        If (fd) Then contesto.FillRectangle(Brushes.Black, ox, oy, CSng(NrMat), h)
                        contesto.DrawRectangle(pen, ox, oy, CSng(NrMat), h)
                        ox += NrMat
                        fd = Not fd
                    Next
                End If

        End Select
        ' The pen and background brush are created once per call and released here, whichever case
        ' ran.
        pen.Dispose()
        BndWidthBrush.Dispose()
    End Sub

#End Region


End Class
End Namespace

' Paints a material hatch pattern into the rectangle at (ox, oy), l wide and h tall, on a Graphics
' surface for the frm_Materiale form. Filler picks the pattern from Tipo. Most branches fill with
' coloreBack through one SolidBrush and outline in Colore through one 1-pixel Pen, and both are
' disposed once the Select ends. Most branches choose a landscape or portrait layout by comparing
' l with h. Several use Rnd, so their strokes change on every repaint, and vertex coordinates
' mostly pass through Clippax and Clippay with the area's limits before becoming Points.
Imports TERMOLOG.IO
Imports RensaTra
Imports System.Windows.Forms
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Grafica
Imports TERMOLOG.Grafica.Drawing2D
Imports Syncfusion.DocIO.DLS
Imports Syncfusion.DocIO
Imports Syncfusion.Windows.Forms
Imports TERMOLOG.WordProcessor
Imports TERMOLOG.Archivi.Elementi.clCollezioneMateriali
Imports TERMOLOG.Archivi.Elementi.clUistaRiferimenti
Imports TERMOLOG.Archivi.Elementi.clCollezioneBlocciTermici
Imports TERMOLOG.Unità_di_Misura.UDM
Imports TERMOLOG.Archivi.NormativaSR.EN_ISO_10077
Imports TERMOLOG.Archivi.NormativaSR
Imports devDept.Graphics
Imports System.Collections.Generic
Imports System
Imports RensaTra.CLN__STRINGS
Imports TERMOLOG.Strumenti
Imports clipper_library
Imports System.Drawing.Drawing2D


Partial Public Class frm_Materiale
    Inherits LogicalForm


    ''' <summary>
    ''' A Tipo value with no branch draws nothing. ox and oy are ByVal, and several branches move
    ''' them as cursors, so the caller's values are untouched; branches that still need the original
    ''' corner use rc or copy it into bk1 and bk2 first.
    ''' </summary>
    Public Sub Filler(ByVal contesto As Graphics, ByVal Tipo As E_FILL_STANDARD, ByVal Colore As Color, ByVal ox As Single, ByVal oy As Single, ByVal l As Single, ByVal h As Single, ByVal coloreBack As Color)

        ' Any runtime error, such as an overflow when a Single becomes an Integer coordinate,
        ' resumes at the next statement, so a pattern may be drawn in part and the Dispose calls
        ' at the end are still reached.
        On Error Resume Next

        ' Scratch vertex buffers: each shape repeats its last vertex at index 0, so a loop from 1
        ' draws every edge including the closing one; the highest index used is 25.
        Dim Sx(40) As Single
        Dim Sy(40) As Single
        Dim ax, ay As Single
        Dim cont1, cont2 As Integer
        Dim a, b, c, d, f, g As Single
        Dim n1, n2 As Integer
        Dim bordo As New Pen(Colore, 1.0F)
        Dim sNodo As Single
        Dim angle0, angle1 As Single    'angoli iniziale per simulare riquadri di intonaco
        Dim angleG As Single        'segno dell'angolo in senso orario o antiorario

        Dim tmp1, tmp2 As Single        'per simulare vecchio quaderno di sistemi inglese
        Dim tmp3, tmp4 As Single
        Dim tmp5, tmp6, tmp7, tmp8 As Single

        Dim ApertureOpache As Boolean
        Dim AM, AM1 As Single       'lato della mattonella
        Dim AC, AC1 As Single
        Dim AL, AL1 As Single
        Dim NUX, NUY As Single
        Dim i, j As Integer

        Dim bk1, bk2 As Single        'backup

        Dim p1, p2, p3, p4 As Point
        Dim r As Rectangle

        Dim PP1, PP2 As PointF

        Dim RangoPt As Integer

        Dim PP3, PP4 As Point

        Dim W, Hblocco As Single
        Dim PP5, PP6 As Point


        ' rc is built before any branch moves ox or oy, so it always holds the original area; the
        ' Singles are rounded to Integers.
        Dim rc As New Rectangle(ox, oy, l, h)

        angle1 = Math.PI / 180.0F

        Dim st As New SolidBrush(coloreBack)

        Dim angleMattoni As Single      'angolo di inclinazione dei mattoni 0-180°

        Select Case Tipo

            Case E_FILL_STANDARD.E_FILL_PAVIMENTO
                NUX = l / 20 : NUY = 5
                If l > h Then

                    ' Five tiles and four gaps of l / 20 span l exactly: l = 200, h = 50 gives a
                    ' gap of 10 and a tile width of (200 - 40) / 5 = 32, so the last tile ends at
                    ' ox + 4 * 42 + 32 = ox + 200.
                    a = h : b = (l - (NUY - 1) * NUX) / NUY
                    For i = 1 To NUY
                        ' Tiles run rightwards from ox, each the full height h from oy down, as
                        ' in the vertical branch.
                        contesto.FillRectangle(st, ox, oy, b, a)
                        contesto.DrawRectangle(bordo, ox, oy, b, a)
                        ox = ox + b + NUX
                    Next i
                Else

                    ' Portrait tiles stack downward with the gap still taken from l: l = 40, h =
                    ' 200 gives a gap of 2 and tiles (200 - 8) / 5 = 38.4 tall.
                    a = l : b = (h - (NUY - 1) * NUX) / NUY
                    For i = 1 To NUY

                        contesto.FillRectangle(st, ox, oy, a, b)

                        contesto.DrawRectangle(bordo, ox, oy, a, b)
                        oy = oy + b + NUX
                    Next i
                End If


            ' Draws a slab with one downward rib as a T-shaped outline, with block outlines on
            ' each side of the rib; when l is not greater than h nothing is drawn.
            Case E_FILL_STANDARD.E_FILL_SOLAIO

                If l > h Then
                    ' HCA is the slab thickness, HF the rib depth, NUX2 the rib width and ApeX the
                    ' width on each side, so 2 * ApeX + NUX2 = l; ApeY sizes the bevels. With l =
                    ' 300 and h = 60 these are 12, 48, 48, 126 and 2.
                    Dim HCA As Single = h / 5.0F
                    Dim HF As Single = h - HCA
                    Dim NUX2 As Single = 4.0F * HCA
                    Dim ApeX As Single = (l - NUX2) / 2.0F
                    Dim ApeY = h / 30.0F

                    'arr solaio
                    Dim ListaPunti As New List(Of PointF)

                    ' Each point is built from the previous one: top edge, right end, underside to
                    ' the rib, down its right face, across its base, up its left face, and back
                    ' under the slab to ox. With the numbers above, the rib faces stand at ox +
                    ' 174 and ox + 126.
                    ListaPunti.Add(New PointF(ox, oy))
                    ListaPunti.Add(New PointF(ListaPunti(ListaPunti.Count - 1).X + l, ListaPunti(ListaPunti.Count - 1).Y))
                    ListaPunti.Add(New PointF(ListaPunti(ListaPunti.Count - 1).X, ListaPunti(ListaPunti.Count - 1).Y + HCA))
                    ListaPunti.Add(New PointF(ListaPunti(ListaPunti.Count - 1).X - (ApeX - ApeY), ListaPunti(ListaPunti.Count - 1).Y))
                    ListaPunti.Add(New PointF(ListaPunti(ListaPunti.Count - 1).X - ApeY, ListaPunti(ListaPunti.Count - 1).Y + ApeY))
                    ListaPunti.Add(New PointF(ListaPunti(ListaPunti.Count - 1).X, ListaPunti(ListaPunti.Count - 1).Y + HF - 2.0F * ApeY))
                    ListaPunti.Add(New PointF(ListaPunti(ListaPunti.Count - 1).X - ApeY, ListaPunti(ListaPunti.Count - 1).Y + ApeY))
                    ListaPunti.Add(New PointF(ListaPunti(ListaPunti.Count - 1).X - (NUX2 - 2.0F * ApeY), ListaPunti(ListaPunti.Count - 1).Y))
                    ListaPunti.Add(New PointF(ListaPunti(ListaPunti.Count - 1).X - ApeY, ListaPunti(ListaPunti.Count - 1).Y - ApeY))
                    ListaPunti.Add(New PointF(ListaPunti(ListaPunti.Count - 1).X, ListaPunti(ListaPunti.Count - 1).Y - (HF - 2.0F * ApeY)))
                    ListaPunti.Add(New PointF(ListaPunti(ListaPunti.Count - 1).X - ApeY, ListaPunti(ListaPunti.Count - 1).Y - ApeY))
                    ListaPunti.Add(New PointF(ox, ListaPunti(ListaPunti.Count - 1).Y))

                    contesto.FillPolygon(st, ListaPunti.ToArray())
                    contesto.DrawPolygon(bordo, ListaPunti.ToArray())
                    ' With the numbers above, the blocks are 42 by 8, with a gap of 2.4 between
                    ' them and from the slab.
                    Dim ap1 As Single = ApeX / 3.0F
                    Dim ap2 As Single = HF / 6.0F
                    Dim ap3 As Single = HCA / 5.0F
                    Dim NUM, NUD As Single
                    ' The right grid starts one gap past the rib and one gap under the slab. The
                    ' inner loop steps NUM across by ap1 + ap3, and the outer loop steps NUD down
                    ' by ap2 + ap3; the fixed 10 by 10 grid is trimmed to the area.
                    For colonne As Integer = 1 To 10
                        For Righe As Integer = 1 To 10
                            Dim r1 As New Rectangle(ox + (ApeX + NUX2) + ap3 + NUM, oy + HCA + ap3 + NUD, ap1, ap2)
                            ' A block crossing the right edge is cut to end at ox + l: with l =
                            ' 300 and a block starting at ox + 290, its width becomes 10.
                            If r1.Right > ox + l Then
                                r1 = New Rectangle(ox + (ApeX + NUX2) + ap3 + NUM, oy + HCA + ap3 + NUD, ox + l - r1.Left, ap2)
                            End If

                            If r1.Bottom > oy + h Then
                                r1 = New Rectangle(r1.Left, r1.Top, r1.Width, oy + h - r1.Top)
                            End If

                            contesto.DrawRectangle(bordo, r1)
                            NUM = NUM + (ap1 + ap3)
                        Next Righe
                        NUD = NUD + (ap2 + ap3)
                        NUM = 0
                    Next colonne
                    ' The left grid is built leftward from one gap before the rib, with NUM going
                    ' negative.
                    NUM = 0
                    NUD = 0
                    For colonne As Integer = 1 To 10
                        For Righe As Integer = 1 To 10
                            Dim r1 As New Rectangle(ox + ApeX - ap3 + NUM - ap1, oy + HCA + ap3 + NUD, ap1, ap2)
                            ' A block straddling ox is cut to start at ox; blocks wholly left of
                            ' ox fail the test below and are not drawn.
                            If r1.Left < ox And r1.Right > ox Then
                                r1 = New Rectangle(ox, oy + HCA + ap3 + NUD, Math.Abs(ox - r1.Right), ap2)
                            End If
                            If r1.Bottom > oy + h Then
                                r1 = New Rectangle(r1.Left, r1.Top, r1.Width, oy + h - r1.Top)
                            End If

                            If r1.Left >= ox And r1.Right >= ox Then
                                contesto.DrawRectangle(bordo, r1)
                            End If

                            NUM = NUM - (ap1 + ap3)
                        Next Righe
                        NUD = NUD + (ap2 + ap3)
                        NUM = 0
                    Next colonne

                End If

            ' Concrete: the area is split into n1 rows by n2 columns of cells, and each cell gets
            ' one small randomly turned triangle.
            Case E_FILL_STANDARD.E_FILL_CLS

                contesto.FillRectangle(st, rc)

                a = 3.0F : b = 3.0F
                If l > h Then
                    n1 = 5
                    n2 = 10
                Else
                    n1 = 10
                    n2 = 3
                End If
                tmp3 = ox : tmp4 = oy
                For j = 1 To n1
                    tmp3 = ox
                    For i = 1 To n2
                        p1 = New Point(Clippax(tmp3 + l / n2 * Rnd(), ox, ox + l), Clippay(tmp4 + h / n1 * Rnd(), oy, oy + h))    'cercato perchè son stato sfigato
                        p2 = New Point(Clippax(tmp3 + l / n2 * Rnd(), ox, ox + l), Clippay(tmp4 + h / n1 * Rnd(), oy, oy + h))
                        ' The base starts at a random point of the cell and runs b to the right,
                        ' with the apex a above its midpoint: from (10, 20) the other corners are
                        ' (13, 20) and (11.5, 17).
                        Sx(1) = tmp3 + l / n2 * Rnd() : Sy(1) = tmp4 + h / n1 * Rnd()

                        Sx(2) = Sx(1) + b : Sy(2) = Sy(1)

                        Sx(3) = Sx(1) + b / 2.0F : Sy(3) = Sy(1) - a

                        Sx(0) = Sx(3) : Sy(0) = Sy(3)

                        ' A random angle from 0 to 1.52 is passed with the vertex arrays to Ruota
                        ' before the edges are drawn.
                        angle0 = 1.52 * Rnd()

                        Ruota(Sx, Sy, angle0)


                        For cont1 = 1 To 3
                            p1 = New Point(Clippax(Sx(cont1 - 1), ox, ox + l), Clippay(Sy(cont1 - 1), oy, oy + h))    'cercato perchè son stato sfigato
                            p2 = New Point(Clippax(Sx(cont1), ox, ox + l), Clippay(Sy(cont1), oy, oy + h))
                            contesto.DrawLine(bordo, p1, p2)
                        Next cont1
                        tmp3 = tmp3 + l / n2
                    Next i
                    tmp4 = tmp4 + h / n1
                Next j



            ' Wood: ten jittered rings round a random centre near the top-left corner, each larger
            ' than the last.
            Case E_FILL_STANDARD.E_FILL_LEGNO
                contesto.FillRectangle(st, rc)

                a = 3.0F : b = 3.0F
                If l > h Then
                    n1 = 3
                    n2 = 10
                Else
                    n1 = 10
                    n2 = 3
                End If

                If l > h Then
                    ' sNodo is the first ring's base radius: l = 200, h = 50 gives 10, with the
                    ' centre within 19 right of and 25 below the corner.
                    sNodo = l / 20.0F
                Else
                    sNodo = h / 20.0F
                End If
                ax = ox + sNodo * 1.9 * Rnd() : ay = oy + sNodo * 2.5 * Rnd()

                bk1 = ox : bk2 = oy

                AL = 1.0F

                For cont2 = 1 To 10


                    c = 0
                    For cont1 = 1 To 25 'segmenti di curva
                        ' Vertices lie sNodo * 1.35 across and sNodo * 2 down along angle c,
                        ' shrunk at random by up to an eighth, so the rings are taller than they
                        ' are wide.
                        Sx(cont1) = ax + sNodo * Math.Cos(c) * (1.0F - Rnd() / 8) * 1.35 : Sy(cont1) = ay + sNodo * Math.Sin(c) * (1.0F - Rnd() / 8) * 2.0F
                        ' 25 steps of 14.4 degrees go once round; index 0 then copies vertex 25 to
                        ' close the ring.
                        c = c + (angle1) * 360.0F / 25.0F
                    Next cont1
                    Sx(0) = Sx(25) : Sy(0) = Sy(25)
                    For cont1 = 1 To 25
                        p1 = New Point(Clippax(Sx(cont1 - 1), ox, ox + l), Clippay(Sy(cont1 - 1), oy, oy + h))
                        p2 = New Point(Clippax(Sx(cont1), ox, ox + l), Clippay(Sy(cont1), oy, oy + h))
                        contesto.DrawLine(bordo, p1, p2)
                    Next cont1

                    ' After nine growths by 1.45, the last ring's radius is about 28 times the
                    ' first, so the outer rings reach well past the area.
                    sNodo = sNodo * 1.45

                Next cont2


            ' Honeycomb: rows of flat-topped hexagons laid in a zig-zag so that neighbours share
            ' edges.
            Case E_FILL_STANDARD.E_FILL_NODOAPE


                contesto.FillRectangle(st, rc)


                ' Math.Atan(1) * 4 is pi, so this is again radians per degree.
                angle1 = Math.Atan(1.0F) * 4.0F / 180.0F
                AL = 1.0F
                If l > h Then
                    ' sNodo is the hexagon radius and AM its half-height. With l = 300 and h = 90,
                    ' sNodo is about 11.55 and AM is 10, NUX = CInt(300 / 40.4) = 7, and NUY =
                    ' CInt(90 / 30) + 1 = 4.
                    sNodo = h / (3.0F * Math.Cos(30 * angle1)) / 3.0F
                    AM = sNodo * Math.Cos(30 * angle1)
                    NUX = CInt(l / (sNodo * (3 + Math.Sin(30 * angle1))))
                    NUY = CInt(h / (3 * AM)) + 1                             'non so perchè, forse errore grossolano nel calcolo
                Else
                    sNodo = l / (3.0F * Math.Cos(30 * angle1)) / 3.0F
                    AM = sNodo * Math.Cos(30 * angle1)
                    NUY = CInt(h / (sNodo * (3 + Math.Sin(30 * angle1))))
                    NUX = CInt(l / (3 * AM)) + 1                             'non so perchè, forse errore grossolano nel calcolo

                End If
                c = 0
                bk1 = ox : bk2 = oy
                ' The first centre sits one radius right of and one half-height below the corner,
                ' so that hexagon's left vertex touches ox and its top edge touches oy.
                ox = ox + sNodo : oy = oy + sNodo * Math.Cos(30 * angle1)
                ' NUY * 4 rows and NUX * 4 hexagons are only upper bounds; drawing stops at the
                ' Exit Select checks once the row cursor leaves the area.
                For cont1 = 1 To NUY * 4
                    AL = 1.0F

                    For cont2 = 1 To NUX * 4

                        ' The vertices lie at 0 to 300 degrees. From the second one on, each is
                        ' joined to the previous vertex held in tmp1 and tmp2, giving five edges;
                        ' the line after the loop closes the sixth back to (ox + sNodo, oy).
                        For cont3 = 1 To 6
                            ax = ox + sNodo * Math.Cos(c) : ay = oy + sNodo * Math.Sin(c)
                            If cont3 > 1 Then
                                PP1 = New PointF(Clippax(ax, bk1, bk1 + l), Clippay(ay, bk2, bk2 + h))
                                PP2 = New PointF(Clippax(tmp1, bk1, bk1 + l), Clippay(tmp2, bk2, bk2 + h))
                                contesto.DrawLine(bordo, PP1, PP2)
                            End If
                            tmp1 = ax : tmp2 = ay
                            c = c + (60) * angle1
                        Next cont3

                        c = 0
                        tmp3 = oy
                        PP1 = New PointF(Clippax(ax, bk1, bk1 + l), Clippay(ay, bk2, bk2 + h))
                        PP2 = New PointF(Clippax(ox + sNodo, bk1, bk1 + l), Clippay(tmp3, bk2, bk2 + h))

                        contesto.DrawLine(bordo, PP1, PP2)


                        ' The next centre is 1.5 radii right, and alternately one half-height down
                        ' or up as AL flips: 17.3 across and 10 down or up with the numbers above.
                        ox = ox + sNodo * (1.0F + Math.Sin(30 * angle1))
                        oy = oy + sNodo * Math.Cos(30 * angle1) * AL
                        AL = -AL
                    Next cont2
                    If AL < 0.0F Then oy = oy + sNodo * Math.Cos(30 * angle1) * AL

                    ' The next row restarts one radius in from the original left edge, one hexagon
                    ' height lower.
                    ox = bk1 + sNodo : oy = oy + sNodo * Math.Cos(30 * angle1) * 2.0F
                    ' Exit Select leaves the Select, so this only ends the pattern.
                    If ox > bk1 + l Then Exit Select
                    If oy > bk2 + h Then Exit Select
                Next cont1


            ' Solid brick in running bond: only the bricks are filled, so the joints keep whatever
            ' was drawn beneath.
            Case E_FILL_STANDARD.E_FILL_MATTONEPIENO
                a = 3.0F : b = 3.0F
                AL = 1.0F
                If l > h Then
                    n1 = 3
                    n2 = 10
                Else
                    n1 = 10
                    n2 = 2
                End If
                ' AM1 and AM are joint widths; AC and AC1 size the bricks so that n2 bricks and n2
                ' + 1 joints span l. With l = 240, h = 72, n2 = 10 and n1 = 3, this gives AM1 = AM
                ' = 2, AC = 21.8 and AC1 = 21.33.
                AM1 = l / n2 / 12.0F : AM = h / n1 / 12.0F
                AC = (l - AM1 * (n2 + 1)) / n2
                AC1 = (h - AM * (n1 + 1)) / n1

                tmp3 = ox : tmp4 = oy
                ' Each pass lays a full course and an offset course, moving tmp4 down by h / n1 +
                ' AM after each. With the numbers above, courses start 2, 28 and 54 below oy, and
                ' the later ones pass oy + h and meet Clippay's bottom limit.
                For j = 1 To n1
                    tmp3 = ox + AM1
                    For i = 1 To n2
                        angleG = 1.0F 'se mettere isoscele presendo il punto 1 e poi 3...
                        p1 = New Point(Clippax(tmp3, ox, ox + l), Clippay(tmp4 + AM, oy, oy + h))
                        p2 = New Point(Clippax(tmp3 + AC, ox, ox + l), Clippay(tmp4 + AM + AC1, oy, oy + h))
                        r = New Rectangle(p1.X, p1.Y, p2.X - p1.X, p2.Y - p1.Y)
                        contesto.FillRectangle(st, r)
                        contesto.DrawRectangle(bordo, r)
                        tmp3 = tmp3 + AC + AM1
                    Next i
                    tmp3 = ox + AM1
                    tmp4 = tmp4 + h / n1 + AM
                    ' The offset course has a half brick at each end and n2 - 1 full bricks
                    ' between. Each half is AC / 2 - AM1 / 2 wide, 9.9 here, and is followed by
                    ' one joint; the course ends at ox + 238, one joint from the edge.
                    For i = 1 To n2 + 1
                        If i = 1 Or i = n2 + 1 Then
                            p1 = New Point(Clippax(tmp3, ox, ox + l), Clippay(tmp4 + AM, oy, oy + h))
                            p2 = New Point(Clippax(tmp3 + AC / 2.0F - AM1 / 2.0F, ox, ox + l), Clippay(tmp4 + AM + AC1, oy, oy + h))
                            r = New Rectangle(p1.X, p1.Y, p2.X - p1.X, p2.Y - p1.Y)
                            contesto.FillRectangle(st, r)
                            contesto.DrawRectangle(bordo, r)
                            tmp3 = tmp3 + AC / 2.0F + AM1 / 2.0F
                        Else
                            p1 = New Point(Clippax(tmp3, ox, ox + l), Clippay(tmp4 + AM, oy, oy + h))
                            p2 = New Point(Clippax(tmp3 + AC, ox, ox + l), Clippay(tmp4 + AM + AC1, oy, oy + h))
                            r = New Rectangle(p1.X, p1.Y, p2.X - p1.X, p2.Y - p1.Y)
                            contesto.FillRectangle(st, r)
                            contesto.DrawRectangle(bordo, r)
                            tmp3 = tmp3 + AC + AM1
                        End If
                    Next i
                    tmp4 = tmp4 + h / n1 + AM
                Next j

            ' The first course is the same as in the solid brick branch, but each second course is
            ' one long block.
            Case E_FILL_STANDARD.E_FILL_MATTONEPIENO_2
                a = 3.0F : b = 3.0F
                AL = 1.0F
                If l > h Then
                    n1 = 3
                    n2 = 10
                Else
                    n1 = 10
                    n2 = 2
                End If
                AM1 = l / n2 / 12.0F : AM = h / n1 / 12.0F
                AC = (l - AM1 * (n2 + 1)) / n2
                AC1 = (h - AM * (n1 + 1)) / n1

                tmp3 = ox : tmp4 = oy
                For j = 1 To n1
                    tmp3 = ox + AM1
                    For i = 1 To n2
                        angleG = 1.0F 'se mettere isoscele presendo il punto 1 e poi 3...
                        p1 = New Point(Clippax(tmp3, ox, ox + l), Clippay(tmp4 + AM, oy, oy + h))
                        p2 = New Point(Clippax(tmp3 + AC, ox, ox + l), Clippay(tmp4 + AM + AC1, oy, oy + h))
                        r = New Rectangle(p1.X, p1.Y, p2.X - p1.X, p2.Y - p1.Y)
                        contesto.FillRectangle(st, r)
                        contesto.DrawRectangle(bordo, r)
                        tmp3 = tmp3 + AC + AM1
                    Next i
                    tmp3 = ox + AM1
                    tmp4 = tmp4 + h / n1 + AM

                    p1 = New Point(Clippax(tmp3, ox, ox + l), Clippay(tmp4 + AM, oy, oy + h))
                    ' The block runs from ox + AM1 to tmp3 + l - AM1, which is ox + l, with ox + l
                    ' - AM1 given to Clippax as the right limit.
                    p2 = New Point(Clippax(tmp3 + l - AM1, ox, ox + l - AM1), Clippay(tmp4 + AM + AC1, oy, oy + h))
                    r = New Rectangle(p1.X, p1.Y, p2.X - p1.X, p2.Y - p1.Y)
                    contesto.FillRectangle(st, r)
                    contesto.DrawRectangle(bordo, r)

                    tmp4 = tmp4 + h / n1 + AM


                Next j

            ' Hollow block: each block is filled, with two white square holes per row, three rows
            ' deep, and walls AM1 thick.
            Case E_FILL_STANDARD.E_FILL_MATTONEFORATO
                AM1 = l / 12.0F
                Dim contorno As New RectangleF(ox, oy, l, h)
                If h > l Then
                    ' Two holes and three walls span l, and a block is three holes and four walls
                    ' tall: l = 60 gives AM1 = 5, W = 22.5 and Hblocco = 87.5.
                    W = (l - AM1 * 3.0F) / 2.0F
                    Hblocco = W * 3.0F + AM1 * 4.0F

                    For j = 1 To 10
                        Dim area As New RectangleF(ox, oy, l, Hblocco)
                        area.Intersect(contorno)
                        contesto.FillRectangle(st, area)
                        contesto.DrawRectangle(bordo, area.Left, area.Top, area.Width, area.Height)

                        For i = 1 To 3
                            Dim area1 As New RectangleF(ox + AM1, oy + AM1, W, W)
                            area1.Intersect(contorno)
                            contesto.FillRectangle(Brushes.White, area1)
                            contesto.DrawRectangle(bordo, area1.Left, area1.Top, area1.Width, area1.Height)
                            Dim area2 As New RectangleF(ox + W + AM1 * 2, oy + AM1, W, W)
                            area2.Intersect(contorno)
                            contesto.FillRectangle(Brushes.White, area2)
                            contesto.DrawRectangle(bordo, area2.Left, area2.Top, area2.Width, area2.Height)
                            ' Three steps of W + AM1 plus the wall added after the loop move oy by
                            ' exactly Hblocco, 3 * 27.5 + 5 = 87.5.
                            oy += W + AM1
                        Next i

                        oy = oy + AM1

                    Next j
                Else
                    ' Here the sizes come from h, each column's two holes are stacked, and ox
                    ' advances per column; the background rectangle is still l wide from the
                    ' current ox and is cut back by Intersect.
                    AM1 = h / 12.0F
                    W = (h - AM1 * 3.0F) / 2.0F
                    Hblocco = W * 3.0F + AM1 * 4.0F

                    For j = 1 To 10
                        Dim area As New RectangleF(ox, oy, l, Hblocco)
                        area.Intersect(contorno)
                        contesto.FillRectangle(st, area)
                        contesto.DrawRectangle(bordo, area.Left, area.Top, area.Width, area.Height)

                        For i = 1 To 3
                            Dim area1 As New RectangleF(ox + AM1, oy + AM1, W, W)
                            area1.Intersect(contorno)
                            contesto.FillRectangle(Brushes.White, area1)
                            contesto.DrawRectangle(bordo, area1.Left, area1.Top, area1.Width, area1.Height)
                            Dim area2 As New RectangleF(ox + AM1, oy + AM1 + W + AM1, W, W)
                            area2.Intersect(contorno)
                            contesto.FillRectangle(Brushes.White, area2)
                            contesto.DrawRectangle(bordo, area2.Left, area2.Top, area2.Width, area2.Height)
                            ox += W + AM1
                        Next i

                        ox = ox + AM1

                    Next j
                End If


            Case E_FILL_STANDARD.E_FILL_ROCCIA


                contesto.FillRectangle(st, rc)

                a = 3.0F : b = 3.0F
                If l > h Then
                    n1 = 3
                    n2 = 20
                Else
                    n1 = 20
                    n2 = 3
                End If
                If l > h Then
                    sNodo = l / n2
                Else
                    sNodo = h / n1
                End If

                If l > h Then
                    ' Stone spacing is the width over n2 + 1: l = 210 with n2 = 20 gives 10.
                    sNodo = l / (n2 + 1)
                Else
                    ' In portrait n2 is 3, so the stones are a quarter of the width apart.
                    sNodo = l / (n2 + 1)
                End If
                tmp3 = ox : tmp4 = oy


                bk1 = ox : bk2 = oy

                AL = 1



                For cont2 = 1 To n1

                    ' AL flips per row, so odd rows start at a random offset of up to a third of
                    ' the spacing, while even rows start at ox.
                    AL = -AL
                    tmp3 = ox + IIf(AL = 1.0F, 0, sNodo * Rnd() / 3.0F) 'offset posizionamento

                    ' n2 + 2 stones at steps of l / (n2 + 1) put centres from the start out to
                    ' about ox + l, covering both side edges.
                    For cont3 = 1 To n2 + 2

                        c = 0
                        For cont1 = 1 To 10
                            ' Ten vertices at 36-degree steps, each up to 0.55 * sNodo from the
                            ' centre and shrunk at random by up to half; index 0 then repeats
                            ' vertex 10.
                            Sx(cont1) = tmp3 + 0.55 * sNodo * Math.Cos(c) * (1.0F - Rnd() / 2.0F) : Sy(cont1) = tmp4 + 0.55 * sNodo * Math.Sin(c) * (1.0F - Rnd() / 2.0F)
                            c = c + (angle1) * 36.0F
                        Next cont1
                        Sx(0) = Sx(10) : Sy(0) = Sy(10)
                        For cont1 = 1 To 10
                            p1 = New Point(Clippax(Sx(cont1 - 1), ox, ox + l), Clippay(Sy(cont1 - 1), oy, oy + h))
                            p2 = New Point(Clippax(Sx(cont1), ox, ox + l), Clippay(Sy(cont1), oy, oy + h))
                            contesto.DrawLine(bordo, p1, p2)
                        Next cont1
                        tmp3 = tmp3 + sNodo
                    Next cont3

                    ' Landscape l = 210, h = 60 moves down 20 + 5 = 25 per row.
                    tmp4 = tmp4 + h / n1 + sNodo / 2


                Next cont2

            Case E_FILL_STANDARD.E_FILL_VETRO
                contesto.FillRectangle(st, rc)


                'per demo

                If l > h Then
                    ' Landscape strokes follow the horizontal middle line with sNodo = 1; portrait
                    ' strokes follow the vertical middle line with sNodo = 0.7 * l.
                    tmp3 = ox : tmp4 = oy + h / 2.0F : sNodo = 1.0F
                Else
                    tmp3 = ox + l / 2.0F : tmp4 = oy : sNodo = l * 0.7
                End If

                AL = 1.0F
                For cont2 = 1 To 30

                    AL = -AL

                    ' tmp1 is added on one axis and subtracted on the other, so each stroke runs
                    ' from lower left to upper right around (tmp3, tmp4), with equal horizontal
                    ' and vertical extent.
                    tmp1 = sNodo * Math.Cos(0.7853) * (1.0F - Rnd()) : Sx(1) = tmp3 - tmp1 : Sy(1) = tmp4 + tmp1 : Sx(2) = tmp3 + tmp1 : Sy(2) = tmp4 - tmp1
                    For cont1 = 2 To 2 'segmenti di curva

                        ' The loop runs once; a stroke with either end outside the area is skipped
                        ' rather than cut.
                        If Sx(cont1) < ox Or Sx(cont1) > ox + l Or Sx(cont1 - 1) < ox Or Sx(cont1 - 1) > ox + l Then Continue For
                        If Sy(cont1) < oy Or Sy(cont1) > oy + h Or Sy(cont1 - 1) < oy Or Sy(cont1 - 1) > oy + h Then Continue For
                        p1 = New Point(Clippax(Sx(cont1 - 1), ox, ox + l), Clippay(Sy(cont1 - 1), oy, oy + h))
                        p2 = New Point(Clippax(Sx(cont1), ox, ox + l), Clippay(Sy(cont1), oy, oy + h))
                        contesto.DrawLine(bordo, p1, p2)

                    Next cont1

                    ' Odd strokes take a short accent from the upper-right end, even strokes from
                    ' the lower-left end, reaching tmp1 / 3 inward and shifted sNodo / 10 up or
                    ' down.
                    If AL = 1.0F Then
                        Sy(1) = Sy(1) + sNodo / 10.0F
                        Sx(2) = tmp3 - tmp1 + tmp1 / 3.0F : Sy(2) = tmp4 + tmp1 - tmp1 / 3.0F + sNodo / 10.0F
                    Else
                        Sx(1) = tmp3 + tmp1 : Sy(1) = tmp4 - tmp1 - sNodo / 10.0F
                        Sx(2) = tmp3 + tmp1 - tmp1 / 3.0F : Sy(2) = tmp4 - tmp1 + tmp1 / 3.0F - sNodo / 10.0F
                    End If
                    For cont1 = 2 To 2 'segmenti di curva

                        If Sx(cont1) < ox Or Sx(cont1) > ox + l Or Sx(cont1 - 1) < ox Or Sx(cont1 - 1) > ox + l Then Continue For
                        If Sy(cont1) < oy Or Sy(cont1) > oy + h Or Sy(cont1 - 1) < oy Or Sy(cont1 - 1) > oy + h Then Continue For
                        p1 = New Point(Clippax(Sx(cont1 - 1), ox, ox + l), Clippay(Sy(cont1 - 1), oy, oy + h))
                        p2 = New Point(Clippax(Sx(cont1), ox, ox + l), Clippay(Sy(cont1), oy, oy + h))
                        contesto.DrawLine(bordo, p1, p2)

                    Next cont1

                    ' Landscape moves right by l / 30, so the 30 strokes span the width; portrait
                    ' moves down by a random half to whole sNodo.
                    If l > h Then
                        tmp3 = tmp3 + l / 30.0F
                    Else
                        tmp4 = tmp4 + sNodo * (1.0F - Rnd() / 2.0F)

                    End If
                Next cont2

            Case E_FILL_STANDARD.E_FILL_PLASTICA
                contesto.FillRectangle(st, rc)

                'tranciato singolo (passata)
                tmp3 = ox - h : tmp4 = oy + h 'crea profondità
                If l > h Then
                    n1 = 10
                Else
                    n1 = 3
                End If

                d = IIf(l > h, l, h)
                ' The lines are clipped to rc, and Restore then gives back the caller's clip and
                ' other graphics state.
                Dim statoGrafico As GraphicsState = contesto.Save()
                contesto.IntersectClip(rc)
                For i = 1 To 20
                    ' Each line runs 2 * d right and 2 * d up from its start, with d the longer
                    ' side. With l = 200 and h = 40, d = 200 and n1 = 10, and the starts run from
                    ' ox - 40 to ox + 36 in steps of 4.
                    tmp5 = tmp3 : tmp6 = tmp4 : tmp7 = tmp3 + d * 2.0F : tmp8 = tmp4 - d * 2.0F
                    p1 = New Point(tmp5, tmp6)
                    p2 = New Point(tmp7, tmp8)
                    contesto.DrawLine(bordo, p1, p2)
                    tmp3 = tmp3 + h / n1
                Next i
                contesto.Restore(statoGrafico)

            ' Insulation: a looping band of arcs and slanted lines, drawn across the area in
            ' landscape and down it in portrait.
            Case E_FILL_STANDARD.E_FILL_ISOLANTE
                contesto.FillRectangle(st, rc)
                tmp3 = ox : tmp4 = oy

                'nastro (rotoli)
                If l > h Then
                    n1 = 60
                Else
                    n1 = 60
                End If
                If l > h Then
                    sNodo = l / n2
                Else
                    sNodo = h / n1
                End If

                d = IIf(l > h, l, h)
                c = 0.4F   'gradi di inclinazione (10°)
                'Spessore nastro der/sinistro
                For cont1 = 1 To 50
                    If l > h Then


                        ' Each loop pairs a top quarter arc with a bottom half arc, joined by two
                        ' slanted lines; the extra line on the first loop closes the left end.
                        sNodo = h / 8.0F ' infittisco
                        contesto.DrawArc(bordo, CInt(tmp3), CInt(tmp4), CInt(sNodo), CInt(sNodo), 180, 90) 'primo cerchio sx
                        contesto.DrawArc(bordo, CInt(tmp3 + sNodo / 2), CInt(tmp4 + h - sNodo), CInt(sNodo), CInt(sNodo), 180, -180)
                        contesto.DrawLine(bordo, tmp3 + sNodo, tmp4 + sNodo / 2, tmp3 + sNodo + sNodo / 2, tmp4 + h - sNodo / 2)


                        If cont1 = 1 Then contesto.DrawLine(bordo, tmp3, tmp4 + sNodo / 2, tmp3 + sNodo / 2, tmp4 + h - sNodo / 2)

                        contesto.DrawLine(bordo, tmp3 + sNodo, tmp4 + sNodo / 2, tmp3 + sNodo / 2, tmp4 + h - sNodo / 2)

                        tmp3 = tmp3 + sNodo

                        ' This ends the whole pattern: with h = 40 and l = 200, sNodo is 5 and the
                        ' exit comes on the 40th loop, so the 50-loop bound is only a limit.
                        If tmp3 > ox + l - sNodo Then Exit Select
                        contesto.DrawArc(bordo, CInt(tmp3), CInt(tmp4), CInt(sNodo), CInt(sNodo), 0, -90)

                    Else
                        ' Portrait mirror: sNodo is a quarter of the width and the arcs sit at
                        ' both sides. The cursor moves down by sNodo, and drawing ends once less
                        ' than half of sNodo remains above the bottom.
                        sNodo = l / 4.0F
                        If cont1 = 1 Then contesto.DrawArc(bordo, CInt(tmp3 + l - sNodo), CInt(tmp4 + sNodo / 2 - sNodo), CInt(sNodo), CInt(sNodo), 90, -90)
                        contesto.DrawArc(bordo, CInt(tmp3), CInt(tmp4), CInt(sNodo), CInt(sNodo), 90, 180) 'primo cerchio sx
                        contesto.DrawArc(bordo, CInt(tmp3 + l - sNodo), CInt(tmp4 + sNodo / 2), CInt(sNodo), CInt(sNodo), 0, -90)

                        contesto.DrawLine(bordo, tmp3 + sNodo / 2, tmp4, tmp3 + l - sNodo / 2, tmp4 + sNodo / 2)
                        contesto.DrawLine(bordo, tmp3 + sNodo / 2, tmp4 + sNodo, tmp3 + l - sNodo / 2, tmp4 + sNodo / 2)

                        tmp4 = tmp4 + sNodo
                        If tmp4 > oy + h - sNodo / 2 Then Exit Select
                        contesto.DrawArc(bordo, CInt(tmp3 + l - sNodo), CInt(tmp4 + sNodo / 2 - sNodo), CInt(sNodo), CInt(sNodo), 90, -90)

                    End If

                Next cont1

            ' Dotted: n1 rows by n2 columns of cells, each holding one short line between two
            ' random points of the cell.
            Case E_FILL_STANDARD.E_FILL_PUNTINATO
                contesto.FillRectangle(st, rc)

                a = 3.0F : b = 3.0F
                If l > h Then
                    n1 = 5
                    n2 = 20
                Else
                    n1 = 20
                    n2 = 5
                End If
                tmp3 = ox : tmp4 = oy
                For j = 1 To n1
                    tmp3 = ox
                    For i = 1 To n2
                        p1 = New Point(Clippax(tmp3 + l / n2 * Rnd(), ox, ox + l), Clippay(tmp4 + h / n1 * Rnd(), oy, oy + h))    'cercato perchè son stato sfigato
                        p2 = New Point(Clippax(tmp3 + l / n2 * Rnd(), ox, ox + l), Clippay(tmp4 + h / n1 * Rnd(), oy, oy + h))


                        contesto.DrawLine(bordo, p1, p2)

                        tmp3 = tmp3 + l / n2
                    Next i
                    tmp4 = tmp4 + h / n1
                Next j

            ' Only when l < h does this draw 11 stacked outlined bands, with every second band
            ' filled black from the second on; there is no background fill.
            Case E_FILL_STANDARD.E_FILL_BARRIERA_VAPORE
                'strato in polietilene nero legato alla parete

                If l < h Then
                    ' n1 is an Integer, so h / 11 is rounded: h = 100 gives bands of 9 covering
                    ' 99.
                    n1 = h / 11
                    For i = 1 To 11
                        If ApertureOpache Then contesto.FillRectangle(Brushes.Black, ox, oy, l, n1)
                        contesto.DrawRectangle(bordo, ox, oy, l, n1)
                        oy = oy + n1 : ApertureOpache = Not ApertureOpache

                    Next i
                Else
                End If

        End Select
        ' Only the pen and brush made here are disposed; Brushes.White and Brushes.Black are
        ' shared system brushes.
        bordo.Dispose()
        st.Dispose()
    End Sub

End Class

' Turns a window geometry into drawable polygons: one outer frame outline, a list of glass panes
' (with any transom or lower panel), and x and y coordinate lists filled through AggiungiPunto,
' all placed from the origin (ox, oy) and multiplied by scala. Geometria_GetPoligoni picks a
' builder for each E_TIPO_FINESTRA value. Inside it, disegnaSopraluce and disegnaSottoluce add the
' extra panes above or below the main window, while the local cursors c and d and a running height
' track where each piece goes. After the shape case, the coordinate lists may be rebuilt from the
' finished vertices, and the main glass may be cut into a grid of cells by intersecting rectangles
' with it through Polygon2D. Everything is then shifted vertically so the topmost outer vertex
' sits at oy. When centimetri is False, the geometry goes through daCM_aM on entry and daM_aCM
' before returning.
Imports WW.Math
Imports WW.Math.Geometry

Namespace Elementi
    Partial Public Class Finestra
        Inherits Base

#Region "Metodi"

        ''' <summary>
        ''' All four ByRef outputs are assigned new objects at the start, so lists the caller passed
        ''' in are not touched; the caller reads results only through the replaced references. The
        ''' order of poligoniinterni matters to later steps: a transom pane comes before the main
        ''' glass, grid cells replace the main glass, and a lower panel is appended last.
        ''' </summary>
        Public Shared Sub Geometria_GetPoligoni(ByVal geometria As GEOMETRIA, ByVal centimetri As Boolean, ByVal ox As Single, oy As Single, scala As Single, ByRef poligonoesterno As POLIGONOR, ByRef poligoniinterni As List(Of POLIGONOR),
                                             ByRef puntix As List(Of Single), ByRef puntiy As List(Of Single))
            ' Any runtime error makes execution continue at the next statement, so the outputs
            ' keep whatever had been built up to the failing step instead of the call raising an
            ' exception.
            On Error Resume Next
            ' The same conversion is undone by daM_aCM just before the method ends, so every
            ' dimension read in between is in the converted units.
            If centimetri = False Then geometria = daCM_aM(geometria)
            puntix = New List(Of Single)()
            puntiy = New List(Of Single)()
            poligonoesterno = New POLIGONOR()
            poligoniinterni = New List(Of POLIGONOR)
            poligoniinterni.Clear()
            ' A Tipo that matches none of the cases leaves the outer polygon with zero points, so
            ' the final vertical shift loops over nothing.
            poligonoesterno.pt = 0
            ' c and d are working cursors. Most cases reset them to ox and oy or move them to a
            ' shape's centre before placing vertices, and the grid section reuses them as cell
            ' corners.
            Dim c As Single = ox
            Dim d As Single = oy
            Select Case geometria.Tipo
                ' The user-values case is a plain rectangle, with a single glass pane inset by a
                ' fixed 0.14 units before scaling. No transom, lower panel or grid is applied to
                ' it, because the divider section is skipped for this type.
                Case E_TIPO_FINESTRA.E_VALORI_UTENTE
                    poligonoesterno.pt = 4
                    ReDim poligonoesterno.punti(3)
                    poligonoesterno.punti(0) = New PointF(c, d)
                    poligonoesterno.punti(1) = New PointF(c + geometria.Larghezza * scala, d)
                    poligonoesterno.punti(2) = New PointF(c + geometria.Larghezza * scala, d + geometria.Altezza * scala)
                    poligonoesterno.punti(3) = New PointF(c, d + geometria.Altezza * scala)

                    ' The pane is 0.14 smaller than the frame in each direction. For example,
                    ' Larghezza 1.2 with scala 100 and ox 0 gives an outer width of 120, larg =
                    ' 106, and a glass that starts at x 14.
                    Dim larg As Single = scala * (geometria.Larghezza - 0.14)
                    Dim altez As Single = scala * (geometria.Altezza - 0.14)
                    Dim vetro As New POLIGONOR(4)
                    c += 0.14 * scala
                    d += 0.14 * scala
                    vetro.punti(0) = New PointF(c, d)
                    vetro.punti(1) = New PointF(c + larg, d)
                    vetro.punti(2) = New PointF(c + larg, d + altez)
                    vetro.punti(3) = New PointF(c, d + altez)
                    poligoniinterni.Add(vetro)


                ' Rectangular window: an optional transom, the glass between the four frame
                ' thicknesses, an optional lower panel, and an outer outline whose top depends on
                ' the transom shape.
                Case E_TIPO_FINESTRA.E_RETTANGOLARE

                    Dim altsopraluce As Single = 0
                    Dim lararia As Single = 0
                    Dim altarria As Single = 0


                    ' altsopraluce starts at 0. The glass below is pushed down by whatever value
                    ' it holds after disegnaSopraluce, multiplied by scala.
                    disegnaSopraluce(geometria, scala, altsopraluce, poligoniinterni, c, d, geometria.Larghezza, puntix, puntiy)

                    ' Glass size is the outer size minus both frame thicknesses. For example,
                    ' Larghezza 1.2, side thicknesses 0.08, Altezza 1.5, SpessSup 0.08, SpessInf
                    ' 0.1 and scala 100 give lararia 104 and altarria 132.
                    lararia = scala * (geometria.Larghezza - geometria.SpessLatSinistro - geometria.SpessLatDestro)
                    altarria = scala * (geometria.Altezza - geometria.SpessSup - geometria.SpessInf)

                    Dim vetro As New POLIGONOR(4)
                    ' Corners run clockwise from top-left, in y-down coordinates. The top edge
                    ' sits SpessSup plus the transom offset below d; with the numbers above and no
                    ' transom, the glass spans x c+8 to c+112 and y d+8 to d+140.
                    vetro.punti(0) = New PointF(c + geometria.SpessLatSinistro * scala, d + geometria.SpessSup * scala + altsopraluce * scala)
                    vetro.punti(1) = New PointF(c + geometria.SpessLatSinistro * scala + lararia, d + geometria.SpessSup * scala + altsopraluce * scala)
                    vetro.punti(2) = New PointF(c + geometria.SpessLatSinistro * scala + lararia, d + geometria.SpessSup * scala + altarria + altsopraluce * scala)
                    vetro.punti(3) = New PointF(c + geometria.SpessLatSinistro * scala, d + geometria.SpessSup * scala + altarria + altsopraluce * scala)

                    poligoniinterni.Add(vetro)

                    ' These entries are discarded by the rebuild after the shape cases unless
                    ' formaSopraluce is E_ARCO; only then do the lists built here survive.
                    AggiungiPunto(puntix, c + geometria.SpessLatSinistro * scala)
                    AggiungiPunto(puntix, c + geometria.SpessLatSinistro * scala + lararia)
                    AggiungiPunto(puntiy, d + geometria.SpessSup * scala + altsopraluce * scala)
                    AggiungiPunto(puntiy, d + geometria.SpessSup * scala + altarria + altsopraluce * scala)

                    ' altsopraluce now holds the transom offset plus the main height, so
                    ' disegnaSottoluce receives the depth at which a lower panel would start.
                    altsopraluce += geometria.Altezza

                    disegnaSottoluce(geometria, scala, altsopraluce, geometria.SpessLatSinistro, poligoniinterni, c, d, puntix, puntiy)

                    'qui disegna il poligono esterno
                    Dim oy_sopraluce As Single = 0
                    Dim oy_sottoluce As Single = 0
                    ' Heights of the extra panes count toward the outer outline only when the
                    ' matching flag is set, so a stale AltezzaSopraluce or AltezzaSottoluce is
                    ' ignored otherwise.
                    If geometria.SopraLuce = True Then oy_sopraluce = geometria.AltezzaSopraluce
                    If geometria.Sottoluce = True Then oy_sottoluce = geometria.AltezzaSottoluce

                    ' The outer outline's top follows the transom shape. Its sides always run down
                    ' through the main height and any lower-panel height.
                    Select Case geometria.formaSopraluce
                        Case E_TIPO_SOPRALUCE.E_RETTANGOLARE
                            poligonoesterno.pt = 4
                            ReDim poligonoesterno.punti(3)
                            poligonoesterno.punti(0) = New PointF(c, d)
                            poligonoesterno.punti(1) = New PointF(c + geometria.Larghezza * scala, d)
                            poligonoesterno.punti(2) = New PointF(c + geometria.Larghezza * scala, d + oy_sopraluce * scala + geometria.Altezza * scala + oy_sottoluce * scala)
                            poligonoesterno.punti(3) = New PointF(c, d + oy_sopraluce * scala + geometria.Altezza * scala + oy_sottoluce * scala)


                        ' Triangular transom: a five-point outline with the apex centred at the
                        ' top and the shoulders at the transom height. numLati is set to 0 for
                        ' this shape.
                        Case E_TIPO_SOPRALUCE.E_TRIANGOLO
                            Dim tang_alfa As Double = geometria.AltezzaSopraluce / (geometria.Larghezza / 2)
                            Dim cos_alfa As Double = Math.Cos(Math.Atan(tang_alfa))

                            geometria.numLati = 0
                            poligonoesterno.pt = 5
                            ReDim poligonoesterno.punti(4)
                            Dim ox_triangolo As Single = geometria.Larghezza * scala / 2

                            poligonoesterno.punti(0) = New PointF(c + geometria.Larghezza / 2 * scala, d)
                            poligonoesterno.punti(1) = New PointF(c + geometria.Larghezza * scala, d + oy_sopraluce * scala)
                            poligonoesterno.punti(2) = New PointF(c + geometria.Larghezza * scala, d + oy_sopraluce * scala + geometria.Altezza * scala + oy_sottoluce * scala)
                            poligonoesterno.punti(3) = New PointF(c, d + oy_sopraluce * scala + geometria.Altezza * scala + oy_sottoluce * scala)
                            poligonoesterno.punti(4) = New PointF(c, d + oy_sopraluce * scala)


                        ' Arched transom: the top is a 32-segment arc over the full width,
                        ' followed by the two sides and the bottom.
                        Case E_TIPO_SOPRALUCE.E_ARCO
                            Dim y_arco As Single = geometria.AltezzaSopraluce * scala
                            geometria.numLati = 32
                            ' calcolaRaggio receives the two springing points (0,
                            ' AltezzaSopraluce) and (Larghezza, AltezzaSopraluce) and the crown
                            ' (Larghezza/2, 0). Its result is used as the arc radius in unscaled
                            ' units.
                            Dim r_int As Single = calcolaRaggio(0, geometria.AltezzaSopraluce, geometria.Larghezza / 2, 0, geometria.Larghezza, geometria.AltezzaSopraluce)
                            Dim h_int As Single = r_int - geometria.AltezzaSopraluce
                            ' h_int is the distance from the arc centre down to the springing
                            ' line. alfa is the angle of a springing point below the centre's
                            ' horizontal, and theta is the swept angle; if r_int equals half of
                            ' Larghezza, h_int and alfa are 0 and theta is pi.
                            Dim alfa As Single = Math.Asin(h_int / r_int)
                            Dim theta As Single = Math.PI - 2 * alfa
                            Dim thetai As Single = theta / geometria.numLati
                            poligonoesterno.pt = geometria.numLati + 4
                            ReDim poligonoesterno.punti(geometria.numLati + 3)
                            Dim ang As Single = Math.PI + alfa
                            ' Angles run from pi+alfa (left springing point) in steps of thetai.
                            ' In y-down coordinates, sin is negative there, so the points lie
                            ' above the centre. The loop writes the first 32 of the 33 arc angles.
                            For i = 1 To geometria.numLati
                                poligonoesterno.punti(i - 1) = New PointF(c + geometria.Larghezza * scala / 2 + r_int * scala * Math.Cos(ang), d + oy_sopraluce * scala + h_int * scala + r_int * scala * Math.Sin(ang))
                                ang += thetai
                            Next i

                            ' The right springing point closes the arc, then the outline goes down
                            ' the right side, across the bottom and back up to the left springing
                            ' point, giving numLati+4 points.
                            poligonoesterno.punti(geometria.numLati) = New PointF(c + geometria.Larghezza * scala, d + oy_sopraluce * scala)
                            poligonoesterno.punti(geometria.numLati + 1) = New PointF(c + geometria.Larghezza * scala, d + oy_sopraluce * scala + geometria.Altezza * scala + oy_sottoluce * scala)
                            poligonoesterno.punti(geometria.numLati + 2) = New PointF(c, d + oy_sopraluce * scala + geometria.Altezza * scala + oy_sottoluce * scala)
                            poligonoesterno.punti(geometria.numLati + 3) = New PointF(c, d + oy_sopraluce * scala)

                            ' This y is the crown, the highest point of the arc: the springing
                            ' line raised by r_int minus h_int, which equals AltezzaSopraluce.
                            AggiungiPunto(puntiy, d + oy_sopraluce * scala + (h_int - r_int) * scala)
                            AggiungiPunto(puntix, c + geometria.Larghezza * scala)
                            AggiungiPunto(puntix, c)
                            AggiungiPunto(puntiy, d + oy_sopraluce * scala)
                            AggiungiPunto(puntiy, d + oy_sopraluce * scala + geometria.Altezza * scala + oy_sottoluce * scala)

                    End Select

                ' Symmetric trapezoid: Larghezza2 is the top width and Larghezza the bottom width.
                ' The sides slope equally, so each bottom corner lies bsup outside the top corner
                ' on its side.
                Case E_TIPO_FINESTRA.E_TRAPEZIO_SIMMETRICO
                    Dim altsopraluce As Single = 0
                    Dim lararia As Single = 0
                    Dim altarria As Single = 0

                    Dim vetro As New POLIGONOR(4)

                    Dim tang_alfa As Double = 0
                    Dim cos_alfa As Double = 0

                    disegnaSopraluce(geometria, scala, altsopraluce, poligoniinterni, c, d, geometria.Larghezza2, puntix, puntiy)

                    ' The cursors go back to the origin after the transom call, so the trapezoid
                    ' is placed from ox, oy regardless of how disegnaSopraluce left them.
                    c = ox
                    d = oy

                    ' tang_alfa is the side slope, horizontal run per unit of height, and cos_alfa
                    ' converts a frame thickness measured across a sloped side into a horizontal
                    ' offset.
                    tang_alfa = Math.Abs(geometria.Larghezza2 - geometria.Larghezza) / 2 / geometria.Altezza
                    cos_alfa = Math.Cos(Math.Atan(tang_alfa))

                    ' For example, Larghezza 1.4, Larghezza2 1.0 and Altezza 2.0 give bsup 0.2 and
                    ' tang_alfa 0.1, so each side moves out 0.1 for every unit of height.
                    Dim bsup As Single = (geometria.Larghezza - geometria.Larghezza2) / 2
                    ' Horizontal inset of the glass edge at the glass's top: the side thickness
                    ' divided by cos_alfa, minus how far the sloped side has moved out at depth
                    ' SpessSup. With SpessLatSinistro 0.06 and SpessSup 0.05 in the example, slsL
                    ' is about 0.0603 - 0.005 = 0.0553.
                    Dim slsL As Single = geometria.SpessLatSinistro / cos_alfa - geometria.SpessSup * tang_alfa
                    Dim slsR As Single = geometria.SpessLatDestro / cos_alfa - geometria.SpessSup * tang_alfa

                    vetro.pt = 4
                    ReDim vetro.punti(3)

                    ' Width of the glass's top edge, between the left and right insets at that
                    ' depth, already multiplied by scala.
                    lararia = (geometria.Larghezza2 - slsL - slsR) * scala
                    ' altarria here is the offset of the pane's bottom edge from the top of the
                    ' main window, not the pane's height.
                    altarria = scala * (geometria.Altezza - geometria.SpessInf)


                    vetro.punti(0) = New PointF(c + slsL * scala, d + altsopraluce * scala + geometria.SpessSup * scala)
                    vetro.punti(1) = New PointF(c + slsL * scala + lararia, d + altsopraluce * scala + geometria.SpessSup * scala)

                    ' At the glass bottom the insets are recomputed at depth Altezza - SpessInf.
                    ' The glass edge there sits -bsup + slsL from c, which follows the sloped side
                    ' down.
                    slsL = geometria.SpessLatSinistro / cos_alfa + geometria.SpessInf * tang_alfa
                    slsR = geometria.SpessLatDestro / cos_alfa + geometria.SpessInf * tang_alfa
                    vetro.punti(2) = New PointF(c + (-bsup + geometria.Larghezza - slsR) * scala, d + altsopraluce * scala + altarria)
                    vetro.punti(3) = New PointF(c + (-bsup + slsL) * scala, d + altsopraluce * scala + altarria)

                    poligoniinterni.Add(vetro)

                    ' These x and y entries are later replaced by the rebuild from the final
                    ' vertices unless the transom is arched.
                    AggiungiPunto(puntix, c + slsL * scala)
                    AggiungiPunto(puntix, c + slsL * scala + lararia)
                    AggiungiPunto(puntix, c + (-bsup + geometria.Larghezza - slsR) * scala)
                    AggiungiPunto(puntix, c + (-bsup + slsL) * scala)


                    AggiungiPunto(puntiy, d + altsopraluce * scala + geometria.SpessSup * scala)
                    AggiungiPunto(puntiy, d + altsopraluce * scala + geometria.Altezza * scala - geometria.SpessInf * scala)

                    ' The running height now reaches the bottom of the main trapezoid, the start
                    ' of any lower panel.
                    altsopraluce = altsopraluce + geometria.Altezza

                    ' The lower panel's left inset is measured from the wider bottom edge, which
                    ' starts bsup left of c.
                    disegnaSottoluce(geometria, scala, altsopraluce, -bsup + geometria.SpessLatSinistro, poligoniinterni, c, d, puntix, puntiy)

                    'qui disegna il poligono esterno
                    Dim oy_sopraluce As Single = 0
                    Dim oy_sottoluce As Single = 0
                    If geometria.SopraLuce = True Then oy_sopraluce = geometria.AltezzaSopraluce
                    If geometria.Sottoluce = True Then oy_sottoluce = geometria.AltezzaSottoluce

                    Select Case geometria.formaSopraluce
                        Case E_TIPO_SOPRALUCE.E_RETTANGOLARE
                            'qui disegna il poligono esterno
                            poligonoesterno.pt = 8
                            ReDim poligonoesterno.punti(7)
                            bsup = (geometria.Larghezza - geometria.Larghezza2) / 2
                            poligonoesterno.punti(0) = New PointF(c, d)
                            poligonoesterno.punti(1) = New PointF(c + geometria.Larghezza2 * scala, d)
                            poligonoesterno.punti(2) = New PointF(c + geometria.Larghezza2 * scala, d + oy_sopraluce * scala)
                            poligonoesterno.punti(3) = New PointF(c + (geometria.Larghezza2 + bsup) * scala, d + oy_sopraluce * scala + geometria.Altezza * scala)
                            poligonoesterno.punti(4) = New PointF(c + (geometria.Larghezza2 + bsup) * scala, d + oy_sopraluce * scala + geometria.Altezza * scala + oy_sottoluce * scala)
                            poligonoesterno.punti(5) = New PointF(c - bsup * scala, d + oy_sopraluce * scala + geometria.Altezza * scala + oy_sottoluce * scala)
                            poligonoesterno.punti(6) = New PointF(c - bsup * scala, d + oy_sopraluce * scala + geometria.Altezza * scala)
                            poligonoesterno.punti(7) = New PointF(c, d + oy_sopraluce * scala)


                        ' Same path with a single apex point at the top centre instead of the two
                        ' top corners, giving seven points.
                        Case E_TIPO_SOPRALUCE.E_TRIANGOLO
                            poligonoesterno.pt = 7
                            ReDim poligonoesterno.punti(6)
                            bsup = (geometria.Larghezza - geometria.Larghezza2) / 2
                            poligonoesterno.punti(0) = New PointF(c + geometria.Larghezza2 / 2 * scala, d)
                            poligonoesterno.punti(1) = New PointF(c + geometria.Larghezza2 * scala, d + oy_sopraluce * scala)
                            poligonoesterno.punti(2) = New PointF(c + (geometria.Larghezza2 + bsup) * scala, d + oy_sopraluce * scala + geometria.Altezza * scala)
                            poligonoesterno.punti(3) = New PointF(c + (geometria.Larghezza2 + bsup) * scala, d + oy_sopraluce * scala + geometria.Altezza * scala + oy_sottoluce * scala)
                            poligonoesterno.punti(4) = New PointF(c - bsup * scala, d + oy_sopraluce * scala + geometria.Altezza * scala + oy_sottoluce * scala)
                            poligonoesterno.punti(5) = New PointF(c - bsup * scala, d + oy_sopraluce * scala + geometria.Altezza * scala)
                            poligonoesterno.punti(6) = New PointF(c, d + oy_sopraluce * scala)

                        ' Arched transom over the top width Larghezza2, built as in the
                        ' rectangular case. The outline adds the six trapezoid and lower-panel
                        ' corners after the 32 arc points, giving numLati+6.
                        Case E_TIPO_SOPRALUCE.E_ARCO
                            Dim y_arco As Single = geometria.AltezzaSopraluce * scala
                            geometria.numLati = 32
                            Dim r_int As Single = calcolaRaggio(0, geometria.AltezzaSopraluce, geometria.Larghezza2 / 2, 0, geometria.Larghezza2, geometria.AltezzaSopraluce)
                            Dim h_int As Single = r_int - geometria.AltezzaSopraluce
                            Dim alfa As Single = Math.Asin(h_int / r_int)
                            Dim theta As Single = Math.PI - 2 * alfa
                            Dim thetai As Single = theta / geometria.numLati
                            poligonoesterno.pt = geometria.numLati + 6
                            ReDim poligonoesterno.punti(geometria.numLati + 5)
                            Dim ang As Single = Math.PI + alfa
                            For i = 1 To geometria.numLati
                                poligonoesterno.punti(i - 1) = New PointF(c + geometria.Larghezza2 / 2 * scala + r_int * scala * Math.Cos(ang), d + oy_sopraluce * scala + h_int * scala + r_int * scala * Math.Sin(ang))
                                ang += thetai
                            Next i

                            poligonoesterno.punti(geometria.numLati) = New PointF(c + geometria.Larghezza2 * scala, d + oy_sopraluce * scala)
                            poligonoesterno.punti(geometria.numLati + 1) = New PointF(c + (geometria.Larghezza2 + bsup) * scala, d + oy_sopraluce * scala + geometria.Altezza * scala)
                            poligonoesterno.punti(geometria.numLati + 2) = New PointF(c + (geometria.Larghezza2 + bsup) * scala, d + oy_sopraluce * scala + geometria.Altezza * scala + oy_sottoluce * scala)
                            poligonoesterno.punti(geometria.numLati + 3) = New PointF(c - bsup * scala, d + oy_sopraluce * scala + geometria.Altezza * scala + oy_sottoluce * scala)
                            poligonoesterno.punti(geometria.numLati + 4) = New PointF(c - bsup * scala, d + oy_sopraluce * scala + geometria.Altezza * scala)
                            poligonoesterno.punti(geometria.numLati + 5) = New PointF(c, d + oy_sopraluce * scala)

                            ' Crown height, followed by every distinct x and y of the outline
                            ' corners. These entries are kept because this branch skips the
                            ' rebuild.
                            AggiungiPunto(puntiy, d + oy_sopraluce * scala + (h_int - r_int) * scala)
                            AggiungiPunto(puntix, c + geometria.Larghezza2 * scala)
                            AggiungiPunto(puntix, c + (geometria.Larghezza2 + bsup) * scala)
                            AggiungiPunto(puntix, c - bsup * scala)
                            AggiungiPunto(puntix, c)
                            AggiungiPunto(puntiy, d + oy_sopraluce * scala)
                            AggiungiPunto(puntiy, d + oy_sopraluce * scala + geometria.Altezza * scala)
                            AggiungiPunto(puntiy, d + oy_sopraluce * scala + geometria.Altezza * scala + oy_sottoluce * scala)

                    End Select

                ' Sloped-top window: the left side has height Altezza and the top falls by Altezza
                ' - Altezza2 across the full width, so tang_alfa is the top edge's vertical drop
                ' per unit of width.
                Case E_TIPO_FINESTRA.E_TRAPEZIO
                    Dim altsopraluce As Single = 0

                    Dim tang_alfa As Double = (geometria.Altezza - geometria.Altezza2) / geometria.Larghezza
                    Dim cos_alfa As Double = Math.Cos(Math.Atan(tang_alfa))

                    Dim lararia As Single = scala * (geometria.Larghezza - geometria.SpessLatSinistro - geometria.SpessLatDestro)

                    'disegna poligoni interni

                    Dim vetro As New POLIGONOR(4)
                    c = ox
                    d = oy

                    ' The glass's top-left corner lies inside the left frame. Its y is the sloped
                    ' top shifted down by SpessSup/cos_alfa, which is the vertical offset of a
                    ' line parallel to the top at perpendicular distance SpessSup, evaluated at x
                    ' = SpessLatSinistro.
                    c += geometria.SpessLatSinistro * scala
                    d += geometria.SpessSup / cos_alfa * scala + geometria.SpessLatSinistro * scala * tang_alfa
                    ' A negative slope means the right side is taller. The origin is lowered so
                    ' the raised right end does not go above the starting y; the final shift by dd
                    ' repositions everything anyway.
                    If tang_alfa < 0 Then d += Math.Abs(geometria.Altezza - geometria.Altezza2)

                    ' Height of the glass's left edge: the full height less the sloped top offset,
                    ' the bottom frame and the rise of the top line at the left inset.
                    Dim altarria As Single = scala * (geometria.Altezza - geometria.SpessSup / cos_alfa - geometria.SpessInf - geometria.SpessLatSinistro * tang_alfa)


                    vetro.punti(0) = New PointF(c, d)
                    ' The glass's top edge follows the same slope as the outer top, so its right
                    ' end drops by lararia times tang_alfa.
                    vetro.punti(1) = New PointF(c + lararia, d + lararia * tang_alfa)
                    vetro.punti(2) = New PointF(c + lararia, d + altarria)
                    vetro.punti(3) = New PointF(c, d + altarria)
                    poligoniinterni.Add(vetro)

                    ' The running height now reaches the main window's bottom. The outer outline's
                    ' bottom edge uses the value it holds after disegnaSottoluce.
                    altsopraluce += geometria.Altezza

                    c = ox
                    d = oy
                    If tang_alfa < 0 Then d += Math.Abs(geometria.Altezza - geometria.Altezza2)

                    disegnaSottoluce(geometria, scala, altsopraluce, geometria.SpessLatSinistro, poligoniinterni, c, d, puntix, puntiy)


                    'qui disegna il poligono esterno
                    c = ox
                    d = oy

                    ' Four-point outline: the left top, the right top on the slope, then the right
                    ' and left bottom at the final running height.
                    poligonoesterno.pt = 4
                    ReDim poligonoesterno.punti(3)
                    If tang_alfa < 0 Then d += Math.Abs(geometria.Altezza - geometria.Altezza2)
                    poligonoesterno.punti(0) = New PointF(c, d)
                    poligonoesterno.punti(1) = New PointF(c + geometria.Larghezza * scala, d + geometria.Larghezza * scala * tang_alfa)
                    poligonoesterno.punti(2) = New PointF(c + geometria.Larghezza * scala, d + altsopraluce * scala)
                    poligonoesterno.punti(3) = New PointF(c, d + altsopraluce * scala)


                ' Right-triangle window: one vertical side, a horizontal bottom and a sloped
                ' hypotenuse. Which side is vertical depends on whether Altezza2 is smaller than
                ' Altezza.
                Case E_TIPO_FINESTRA.E_TRIANGOLO
                    Dim altsopraluce As Single = 0

                    Dim altezza As Single = geometria.Altezza
                    Dim altezza2 As Single = geometria.Altezza2

                    ' The slope uses the absolute height difference, so both branches share
                    ' tang_alfa, cos_alfa and the perpendicular-to-vertical conversion.
                    Dim tang_alfa As Double = Math.Abs(altezza - altezza2) / geometria.Larghezza
                    Dim cos_alfa As Double = Math.Cos(Math.Atan(tang_alfa))
                    Dim seno_alfa As Double = Math.Sin(Math.Atan(tang_alfa))

                    'disegna poligono esterno
                    poligonoesterno.pt = 4
                    ReDim poligonoesterno.punti(3)

                    'disegna poligoni interni
                    If altezza2 < altezza Then
                        ' Vertical side on the left. The glass is a three-point triangle whose
                        ' hypotenuse is the outer one shifted down by SpessSup/cos_alfa.
                        c = ox
                        d = oy
                        Dim vetro As New POLIGONOR(3)
                        ' Worked example with Larghezza 1, Altezza 1 (tang_alfa 1), all
                        ' thicknesses 0.05 and scala 100: sss is about 7.07, vs about 12.07 and
                        ' lararia about 82.93.
                        Dim sss As Single = scala * geometria.SpessSup / cos_alfa
                        Dim vs As Single = (sss + geometria.SpessInf * scala) / tang_alfa
                        Dim lararia As Single = (geometria.Larghezza - geometria.SpessLatSinistro) * scala - vs

                        c += geometria.SpessLatSinistro * scala
                        sss = scala * geometria.SpessSup / cos_alfa

                        ' vs is now reused as the drop of the inner hypotenuse at x =
                        ' SpessLatSinistro. In the example it is again about 12.07, so the glass
                        ' is (5, 12.07), (87.93, 95), (5, 95), and its right corner lies on the
                        ' line y = x + 7.07.
                        vs = sss + geometria.SpessLatSinistro * scala * tang_alfa
                        Dim altarria As Single = (altezza - geometria.SpessInf) * scala - vs
                        d += vs
                        vetro.punti(0) = New PointF(c, d)
                        vetro.punti(1) = New PointF(c + lararia, d + altarria)
                        vetro.punti(2) = New PointF(c, d + altarria)

                        poligoniinterni.Add(vetro)

                        'eventualmente disegno la sottoluce
                        c = ox
                        d = oy

                        altsopraluce += geometria.Altezza

                        disegnaSottoluce(geometria, scala, altsopraluce, geometria.SpessLatSinistro, poligoniinterni, c, d, puntix, puntiy)

                        'qui disegna il poligono esterno
                        c = ox
                        d = oy

                        ' Four-point outline from the top-left apex along the hypotenuse to a
                        ' right point at depth altezza, then the bottom corners at the final
                        ' running height.
                        poligonoesterno.punti(0) = New PointF(c, d)
                        poligonoesterno.punti(1) = New PointF(c + geometria.Larghezza * scala, d + altezza * scala)
                        poligonoesterno.punti(2) = New PointF(c + geometria.Larghezza * scala, d + altsopraluce * scala)
                        poligonoesterno.punti(3) = New PointF(c, d + altsopraluce * scala)

                    Else
                        ' Mirror case with the vertical side on the right. c is moved right by the
                        ' hypotenuse's horizontal shortfall at the bottom, so c + lararia lands on
                        ' the inner face of the right frame.
                        c = ox
                        d = oy
                        Dim vetro As New POLIGONOR(3)
                        Dim sss As Single = scala * geometria.SpessSup / cos_alfa
                        Dim vs As Single = (sss + geometria.SpessInf * scala) / tang_alfa
                        Dim lararia As Single = (geometria.Larghezza - geometria.SpessLatDestro) * scala - vs

                        c += vs
                        sss = scala * geometria.SpessSup / cos_alfa
                        ' As in the other branch, vs becomes the drop of the inner hypotenuse at
                        ' the right inset, and it fixes both the glass's top y and its height.
                        vs = sss + geometria.SpessLatDestro * scala * tang_alfa
                        Dim altarria As Single = (altezza2 - geometria.SpessInf) * scala - vs
                        d += vs
                        ' Glass corners: top-right, bottom-right, then bottom-left at the
                        ' hypotenuse's inner end.
                        vetro.punti(0) = New PointF(c + lararia, d)
                        vetro.punti(1) = New PointF(c + lararia, d + altarria)
                        vetro.punti(2) = New PointF(c, d + altarria)
                        poligoniinterni.Add(vetro)

                        'eventualmente disegno la sottoluce
                        c = ox
                        d = oy
                        altsopraluce += geometria.Altezza

                        disegnaSottoluce(geometria, scala, altsopraluce, geometria.SpessLatSinistro, poligoniinterni, c, d, puntix, puntiy)

                        'qui disegna il poligono esterno
                        c = ox
                        d = oy

                        ' Outline from the top-right corner down the right side, across the
                        ' bottom, and up the left side to depth altezza2.
                        poligonoesterno.punti(0) = New PointF(c + geometria.Larghezza * scala, d)
                        poligonoesterno.punti(1) = New PointF(c + geometria.Larghezza * scala, d + altsopraluce * scala)
                        poligonoesterno.punti(2) = New PointF(c, d + altsopraluce * scala)
                        poligonoesterno.punti(3) = New PointF(c, d + altezza2 * scala)
                    End If

                ' Regular polygon with numLati sides, scaled so its horizontal extent equals
                ' Larghezza. Altezza is forced equal to Larghezza for this shape.
                Case E_TIPO_FINESTRA.E_POLIGONALE
                    c = ox + geometria.Larghezza * scala / 2
                    d = oy + geometria.Larghezza * scala / 2 * Math.Cos(Math.PI / geometria.numLati)
                    geometria.Altezza = geometria.Larghezza

                    ' The start angle pi/2 - pi/numLati places an edge, not a vertex, at the
                    ' bottom. For example, numLati 4 gives 45 degrees, an axis-aligned square.
                    Dim angpart As Single = Math.PI / 2 - Math.PI / geometria.numLati
                    Dim raggio_c As Single = geometria.Larghezza * scala / 2
                    Dim theta As Double = 2 * Math.PI / geometria.numLati
                    poligonoesterno.pt = geometria.numLati
                    ReDim poligonoesterno.punti(geometria.numLati - 1)
                    Dim ang As Single = angpart
                    Dim raggioMin As Single = Single.MaxValue
                    Dim raggioMax As Single = Single.MinValue
                    ' The first pass only measures the vertices' x span at the unscaled radius, so
                    ' the next step can stretch the radius to the requested width.
                    For i = 1 To geometria.numLati
                        Dim ascissa As Single = raggio_c * Math.Cos(ang)
                        raggioMin = Math.Min(ascissa, raggioMin)
                        raggioMax = Math.Max(ascissa, raggioMax)
                        ang += theta
                    Next

                    ' k makes the x span exactly Larghezza*scala. For a square, the span is r
                    ' times the square root of 2, so k is about 1.414; for a hexagon, the vertices
                    ' at 0 and 180 degrees already span 2r, so k is 1.
                    Dim k As Single = geometria.Larghezza * scala / (raggioMax - raggioMin)
                    raggio_c *= k
                    ang = angpart
                    For i = 1 To geometria.numLati
                        poligonoesterno.punti(i - 1) = New PointF(c + (raggio_c) * Math.Cos(ang), d + (raggio_c) * Math.Sin(ang))
                        ang += theta
                    Next

                    Dim poli As New POLIGONOR(geometria.numLati)
                    ang = angpart
                    ' sin(angpart) equals cos(pi/numLati), the ratio of the inner radius to the
                    ' circumradius. Shrinking the circumradius by SpessSup divided by that ratio
                    ' keeps every frame bar exactly SpessSup wide.
                    raggio_c = raggio_c - geometria.SpessSup * scala / Math.Sin(angpart)

                    For i = 1 To geometria.numLati
                        poli.punti(i - 1) = New PointF(c + (raggio_c) * Math.Cos(ang), d + (raggio_c) * Math.Sin(ang))
                        ang += theta
                    Next i

                    poligoniinterni.Add(poli)



                ' Circle drawn as a 64-gon, with the glass a concentric 64-gon whose radius is
                ' SpessSup smaller. Altezza is forced equal to Larghezza.
                Case E_TIPO_FINESTRA.E_CIRCOLARE
                    geometria.numLati = 64
                    c = ox + geometria.Larghezza * scala / 2
                    ' The exact starting y does not matter, since the final shift by dd moves the
                    ' topmost outer vertex to oy.
                    d = oy + geometria.Larghezza * scala / 2 * Math.Cos(Math.PI / geometria.numLati)
                    geometria.Altezza = geometria.Larghezza
                    Dim theta As Double = 2 * Math.PI / geometria.numLati
                    poligonoesterno.pt = geometria.numLati
                    ReDim poligonoesterno.punti(geometria.numLati - 1)
                    Dim ang As Single = 0
                    Dim r As Single = geometria.Larghezza * scala / 2
                    For i = 1 To geometria.numLati
                        poligonoesterno.punti(i - 1) = New PointF(c + r * Math.Cos(ang), d + r * Math.Sin(ang))
                        ang += theta
                    Next
                    Dim vetro As New POLIGONOR(geometria.numLati)
                    ang = 0
                    ' The glass radius is in unscaled units before multiplying by scala, so the
                    ' frame width is SpessSup in every direction.
                    r = (geometria.Larghezza / 2 - geometria.SpessSup) * scala
                    For i = 1 To geometria.numLati
                        vetro.punti(i - 1) = New PointF(c + r * Math.Cos(ang), d + r * Math.Sin(ang))
                        ang += theta
                    Next
                    poligoniinterni.Add(vetro)

                    ' Extremes of the outer circle and the glass along both axes. This shape skips
                    ' the rebuild, so these entries are returned (with y shifted by dd).
                    AggiungiPunto(puntix, c - geometria.Larghezza * scala / 2)
                    AggiungiPunto(puntiy, d - geometria.Larghezza * scala / 2)
                    AggiungiPunto(puntix, c + geometria.Larghezza * scala / 2)
                    AggiungiPunto(puntiy, d + geometria.Larghezza * scala / 2)
                    AggiungiPunto(puntix, c - r)
                    AggiungiPunto(puntiy, d - r)
                    AggiungiPunto(puntix, c + r)
                    AggiungiPunto(puntiy, d + r)

                ' Ellipse as a 64-gon with semi-axes Larghezza/2 and Altezza/2. The glass reduces
                ' both semi-axes by SpessSup.
                Case E_TIPO_FINESTRA.E_ELLITTICA
                    geometria.numLati = 64
                    c = ox + geometria.Larghezza * scala / 2
                    d = oy + geometria.Altezza * scala / 2 * Math.Cos(Math.PI / geometria.numLati)
                    Dim theta As Double = 2 * Math.PI / geometria.numLati
                    poligonoesterno.pt = geometria.numLati
                    ReDim poligonoesterno.punti(geometria.numLati - 1)
                    Dim ang As Single = 0
                    Dim rx As Single = geometria.Larghezza * scala / 2
                    Dim ry As Single = geometria.Altezza * scala / 2
                    For i = 1 To geometria.numLati
                        poligonoesterno.punti(i - 1) = New PointF(c + rx * Math.Cos(ang), d + ry * Math.Sin(ang))
                        ang += theta
                    Next
                    Dim vetro As New POLIGONOR(geometria.numLati)
                    ang = 0
                    ' Subtracting the same SpessSup from both semi-axes keeps the frame SpessSup
                    ' wide at the four axis ends.
                    rx = (geometria.Larghezza / 2 - geometria.SpessSup) * scala
                    ry = (geometria.Altezza / 2 - geometria.SpessSup) * scala
                    For i = 1 To geometria.numLati
                        vetro.punti(i - 1) = New PointF(c + rx * Math.Cos(ang), d + ry * Math.Sin(ang))
                        ang += theta
                    Next
                    poligoniinterni.Add(vetro)

                    AggiungiPunto(puntix, c - geometria.Larghezza * scala / 2)
                    AggiungiPunto(puntiy, d - geometria.Altezza * scala / 2)
                    AggiungiPunto(puntix, c + geometria.Larghezza * scala / 2)
                    AggiungiPunto(puntiy, d + geometria.Altezza * scala / 2)
                    AggiungiPunto(puntix, c - rx)
                    AggiungiPunto(puntiy, d - ry)
                    AggiungiPunto(puntix, c + rx)
                    AggiungiPunto(puntiy, d + ry)
                ' Oval: two half-circles of radius Larghezza/2, with centres stacked Altezza -
                ' Larghezza apart. The outline's straight sides join them.
                Case E_TIPO_FINESTRA.E_OVALE
                    geometria.numLati = 64
                    c = ox + geometria.Larghezza * scala / 2
                    ' d is the centre of the lower half-circle. The upper centre is Altezza -
                    ' Larghezza higher, so the total height from top to bottom is Altezza.
                    d = oy + (geometria.Altezza - geometria.Larghezza) * scala

                    Dim theta As Double = 2 * Math.PI / geometria.numLati
                    poligonoesterno.pt = geometria.numLati
                    ReDim poligonoesterno.punti(geometria.numLati - 1)
                    Dim ang As Single = 0
                    Dim r As Single = geometria.Larghezza / 2 * scala
                    ' The first 32 angles, from 0 to pi minus one step, have positive sin, which
                    ' in y-down coordinates traces the lower half.
                    For i = 1 To geometria.numLati / 2
                        poligonoesterno.punti(i - 1) = New PointF(c + r * Math.Cos(ang), d + r * Math.Sin(ang))
                        ang += theta
                    Next
                    ang = Math.PI
                    AggiungiPunto(puntix, c - r)
                    AggiungiPunto(puntix, c + r)
                    AggiungiPunto(puntiy, d + r)

                    ' The cursor moves up to the upper centre. The second 32 angles, from pi
                    ' onward, have negative sin and trace the upper half, so the outline runs
                    ' lower arc, left side, upper arc, right side.
                    d -= (geometria.Altezza - geometria.Larghezza) * scala
                    For i = geometria.numLati / 2 + 1 To geometria.numLati
                        poligonoesterno.punti(i - 1) = New PointF(c + r * Math.Cos(ang), d + r * Math.Sin(ang))
                        ang += theta
                    Next
                    AggiungiPunto(puntiy, d - r)
                    ' d goes back to the lower centre, so the glass's lower arc is concentric with
                    ' the outer one.
                    d += (geometria.Altezza - geometria.Larghezza) * scala

                    ang = 0
                    Dim vetro As New POLIGONOR(geometria.numLati)
                    ang = 0
                    ' The glass repeats the two half-circle passes with the radius reduced by
                    ' SpessSup, recording the same kinds of extremes.
                    r = (geometria.Larghezza / 2 - geometria.SpessSup) * scala
                    For i = 1 To geometria.numLati / 2
                        vetro.punti(i - 1) = New PointF(c + r * Math.Cos(ang), d + r * Math.Sin(ang))
                        ang += theta
                    Next
                    AggiungiPunto(puntix, c - r)
                    AggiungiPunto(puntix, c + r)
                    AggiungiPunto(puntiy, d + r)

                    ang = Math.PI

                    d -= (geometria.Altezza - geometria.Larghezza) * scala
                    For i = geometria.numLati / 2 + 1 To geometria.numLati
                        vetro.punti(i - 1) = New PointF(c + r * Math.Cos(ang), d + r * Math.Sin(ang))
                        ang += theta
                    Next

                    poligoniinterni.Add(vetro)
                    AggiungiPunto(puntiy, d - r)



                ' Round arch: straight sides rising from d to the springing line, then a
                ' half-circle of radius Larghezza/2. The glass is concentric, with the radius
                ' reduced by SpessSup.
                Case E_TIPO_FINESTRA.E_ARCO_TUTTO_SESTO
                    Dim altarco As Single = 0

                    c = ox
                    d = oy
                    geometria.numLati = 64

                    Dim theta As Double = 2 * Math.PI / geometria.numLati
                    ' There are 32 arc points plus the two bottom corners. Index 0 is the
                    ' bottom-right and the last index is the bottom-left, so the arc fills the
                    ' indices in between.
                    poligonoesterno.pt = geometria.numLati / 2 + 2
                    ReDim poligonoesterno.punti(geometria.numLati / 2 + 1)
                    Dim interna As New POLIGONOR(geometria.numLati / 2 + 2)

                    ' c is the horizontal centre. d is the bottom of the main window, placed half
                    ' a height below oy, which the final shift by dd corrects.
                    c += scala * geometria.Larghezza / 2
                    d += scala * geometria.Altezza / 2

                    ' altarco starts at 0. The outer bottom corners sit at d plus whatever altarco
                    ' holds after disegnaSottoluce, so a lower panel extends the outline downward.
                    disegnaSottoluce(geometria, scala, altarco, -geometria.Larghezza / 2 + geometria.SpessLatSinistro, poligoniinterni, c, d, puntix, puntiy)

                    Dim ang As Single = 0
                    Dim r As Single = geometria.Larghezza / 2 * scala
                    Dim ri As Single = (geometria.Larghezza / 2 - geometria.SpessSup) * scala
                    poligonoesterno.punti(0) = New PointF(c + r, d + altarco * scala)
                    poligonoesterno.punti(geometria.numLati / 2 + 1) = New PointF(c - r, d + altarco * scala)

                    ' The glass's bottom edge is SpessInf above d.
                    interna.punti(0) = New PointF(c + ri, d - geometria.SpessInf * scala)
                    interna.punti(geometria.numLati / 2 + 1) = New PointF(c - ri, d - geometria.SpessInf * scala)

                    AggiungiPunto(puntix, c + r)
                    AggiungiPunto(puntix, c - r)
                    AggiungiPunto(puntix, c + ri)
                    AggiungiPunto(puntix, c - ri)

                    AggiungiPunto(puntiy, d + altarco * scala)
                    AggiungiPunto(puntiy, d - geometria.SpessInf * scala)

                    ' d moves up to the springing line, which is the arc centre. The straight
                    ' sides are therefore Altezza - Larghezza/2 high, so the crown lands Altezza
                    ' above the bottom.
                    d -= (geometria.Altezza - geometria.Larghezza / 2) * scala

                    ' Outer and glass points share each angle. Angles run from 0 (right) to pi
                    ' minus one step, and negative sin in y-down coordinates places them above the
                    ' centre.
                    For i = 1 To geometria.numLati / 2 Step 1
                        poligonoesterno.punti(i) = New PointF(c + r * Math.Cos(ang), d - r * Math.Sin(ang))
                        interna.punti(i) = New PointF(c + ri * Math.Cos(ang), d - ri * Math.Sin(ang))
                        ang += theta
                    Next

                    ' Glass crown and outer crown; the second is SpessSup higher, at d - r.
                    AggiungiPunto(puntiy, d - ri)
                    AggiungiPunto(puntiy, d - ri - geometria.SpessSup * scala)

                    poligoniinterni.Add(interna)

                ' Pointed arch: two arcs of radius two thirds of Larghezza whose centres sit
                ' Larghezza/6 either side of the middle, so each arc reaches from one springing
                ' point to the apex at the centre line.
                Case E_TIPO_FINESTRA.E_ARCO_SESTO_ACUTO
                    Dim altarco As Single = 0

                    c = ox
                    d = oy
                    geometria.numLati = 64

                    Dim theta As Double = 2 * Math.PI / geometria.numLati
                    poligonoesterno.pt = geometria.numLati / 2 + 2
                    ReDim poligonoesterno.punti(geometria.numLati / 2 + 1)
                    Dim interna As New POLIGONOR(geometria.numLati / 2 + 2)

                    c += scala * geometria.Larghezza / 2
                    d += scala * geometria.Altezza / 2

                    disegnaSottoluce(geometria, scala, altarco, -geometria.Larghezza / 2 + geometria.SpessLatSinistro, poligoniinterni, c, d, puntix, puntiy)

                    Dim ang As Single = 0
                    Dim r As Single = geometria.Larghezza * scala / 2
                    Dim ri As Single = (geometria.Larghezza / 2 - geometria.SpessSup) * scala
                    poligonoesterno.punti(0) = New PointF(c + r, d + altarco * scala)
                    poligonoesterno.punti(geometria.numLati / 2 + 1) = New PointF(c - r, d + altarco * scala)
                    interna.punti(0) = New PointF(c + ri, d - geometria.SpessInf * scala)
                    interna.punti(geometria.numLati / 2 + 1) = New PointF(c - ri, d - geometria.SpessInf * scala)

                    AggiungiPunto(puntix, c + r)
                    AggiungiPunto(puntix, c - r)
                    AggiungiPunto(puntix, c + ri)
                    AggiungiPunto(puntix, c - ri)
                    AggiungiPunto(puntiy, d + altarco * scala)
                    AggiungiPunto(puntiy, d - geometria.SpessInf * scala)

                    ' With Larghezza 1.2 and scala 1, r is 0.8 and the centres are 0.2 left and
                    ' right of c. The right springing point is 0.2 + 0.8 = 1.0 from the left
                    ' centre, which is half the width from c.
                    r = 2 / 3 * geometria.Larghezza * scala
                    ri = r - geometria.SpessSup * scala

                    c -= geometria.Larghezza / 6 * scala
                    ang = 0
                    Dim minimo As Single = Single.MaxValue
                    ' thetamax is the angle at which the arc from the left centre reaches the
                    ' centre line: cos(thetamax) times r equals Larghezza/6. In the example,
                    ' asin(0.25) is about 0.2527, so thetamax is about 1.318 radians.
                    Dim thetamax As Single = Math.PI / 2 - Math.Asin(scala * geometria.Larghezza / 6 / r)
                    theta = thetamax / (geometria.numLati / 4)

                    ' The centres' y is set so that the apex, r·sin(thetamax) above them, lands
                    ' exactly Altezza above the bottom. In the example, the apex is about 0.7746
                    ' above the springing line.
                    d -= geometria.Altezza * scala
                    d += r * Math.Sin(thetamax)

                    ' 17 steps of thetamax/16 end exactly on the crown. The second arc starts one
                    ' step of thetamax/15 past the mirrored angle from the right-hand centre and
                    ' ends on the springing point.
                    For i = 1 To geometria.numLati / 4 + 1
                        poligonoesterno.punti(i) = New PointF(c + r * Math.Cos(ang), d - r * Math.Sin(ang))
                        ang += theta
                        minimo = Math.Min(minimo, poligonoesterno.punti(i).Y)
                    Next
                    theta = thetamax / (geometria.numLati / 4 - 1)
                    ang = Math.PI / 2 + Math.Asin(scala * geometria.Larghezza / 6 / r) + theta
                    c += geometria.Larghezza / 3 * scala
                    For i = geometria.numLati / 4 + 2 To geometria.numLati / 2
                        poligonoesterno.punti(i) = New PointF(c + r * Math.Cos(ang), d - r * Math.Sin(ang))
                        ang += theta
                        minimo = Math.Min(minimo, poligonoesterno.punti(i).Y)
                    Next
                    ' minimo is the smallest y over both arcs, which is the apex height.
                    AggiungiPunto(puntiy, minimo)

                    'disegno vetro
                    minimo = Single.MaxValue

                    ' The glass repeats the two arcs with the radius reduced by SpessSup. Its apex
                    ' angle is computed from ri, so the inner apex also lies on the centre line,
                    ' and both arcs use 16 steps.
                    c -= geometria.Larghezza / 3 * scala
                    ang = 0
                    theta = (Math.PI / 2 - Math.Asin(scala * geometria.Larghezza / 6 / ri)) / (geometria.numLati / 4)
                    For i = 1 To geometria.numLati / 4
                        interna.punti(i) = New PointF(c + ri * Math.Cos(ang), d - ri * Math.Sin(ang))
                        ang += theta
                        minimo = Math.Min(minimo, interna.punti(i).Y)
                    Next
                    ang = Math.PI / 2 + Math.Asin(scala * geometria.Larghezza / 6 / ri)
                    c += geometria.Larghezza / 3 * scala
                    For i = geometria.numLati / 4 + 1 To geometria.numLati / 2
                        interna.punti(i) = New PointF(c + ri * Math.Cos(ang), d - ri * Math.Sin(ang))
                        ang += theta
                        minimo = Math.Min(minimo, interna.punti(i).Y)
                    Next

                    poligoniinterni.Add(interna)
                    AggiungiPunto(puntiy, minimo)

                ' Segmental arch: straight sides up to a shallow arc whose rise is Altezza2 over a
                ' half-span of Larghezza/2. The glass arc is concentric and SpessSup smaller.
                Case E_TIPO_FINESTRA.E_ARCO_RIBASSATO
                    Dim altarco As Single = 0

                    c = ox
                    d = oy
                    geometria.numLati = 64

                    Dim theta As Double = 2 * Math.PI / geometria.numLati
                    poligonoesterno.pt = geometria.numLati / 2 + 4
                    ReDim poligonoesterno.punti(geometria.numLati / 2 + 3)
                    Dim interna As New POLIGONOR(geometria.numLati / 2 + 2)

                    c += scala * geometria.Larghezza / 2
                    d += scala * geometria.Altezza / 2

                    disegnaSottoluce(geometria, scala, altarco, -geometria.Larghezza / 2 + geometria.SpessLatSinistro, poligoniinterni, c, d, puntix, puntiy)

                    Dim ang As Single = 0
                    Dim r As Single = geometria.Larghezza / 2 * scala
                    Dim rc As Single = geometria.Altezza2 * scala
                    ' Radius of the circle through both springing points and the crown, from the
                    ' half-chord r and the rise rc. With Larghezza 1.2, Altezza2 0.3 and scala 1:
                    ' R2 = (0.09 + 0.36)/0.6 = 0.75, and dgeom, the centre's depth below the
                    ' springing line, is 0.45.
                    Dim R2 As Single = (Math.Pow(rc, 2) + Math.Pow(r, 2)) / (2 * rc)
                    Dim dgeom As Single = R2 - rc
                    ' X2 is the glass arc radius, dgeom plus the reduced rise, which equals R2
                    ' minus SpessSup·scala. The glass arc therefore shares the outer centre; with
                    ' SpessSup 0.05 in the example, X2 is 0.70.
                    rc = (geometria.Altezza2 - geometria.SpessSup) * scala
                    r = (geometria.Larghezza / 2 - geometria.SpessSup) * scala
                    Dim X2 As Single = dgeom + rc

                    ' Index 0 and the index before the last two are the bottoms of the straight
                    ' sides at d. The last two are the bottom corners at d plus whatever altarco
                    ' holds after disegnaSottoluce.
                    poligonoesterno.punti(0) = New PointF(c + geometria.Larghezza * scala / 2, d)
                    poligonoesterno.punti(geometria.numLati / 2 + 3) = New PointF(c + geometria.Larghezza * scala / 2, d + altarco * scala)
                    poligonoesterno.punti(geometria.numLati / 2 + 2) = New PointF(c - geometria.Larghezza * scala / 2, d + altarco * scala)
                    poligonoesterno.punti(geometria.numLati / 2 + 1) = New PointF(c - geometria.Larghezza * scala / 2, d)

                    interna.punti(0) = New PointF(c + (geometria.Larghezza * scala / 2 - geometria.SpessSup * scala), d - geometria.SpessInf * scala)
                    interna.punti(geometria.numLati / 2 + 1) = New PointF(c - (geometria.Larghezza * scala / 2 - geometria.SpessSup * scala), d - geometria.SpessInf * scala)

                    AggiungiPunto(puntix, c + geometria.Larghezza * scala / 2)
                    AggiungiPunto(puntix, c - geometria.Larghezza * scala / 2)
                    AggiungiPunto(puntix, c + (geometria.Larghezza * scala / 2 - geometria.SpessSup * scala))
                    AggiungiPunto(puntix, c - (geometria.Larghezza * scala / 2 - geometria.SpessSup * scala))

                    AggiungiPunto(puntiy, d)
                    AggiungiPunto(puntiy, d + altarco * scala)
                    AggiungiPunto(puntiy, d - geometria.SpessInf * scala)

                    ' d moves up to the springing line, so the straight sides are Altezza -
                    ' Altezza2 high and the crown ends Altezza above the bottom.
                    d -= (geometria.Altezza - geometria.Altezza2) * scala
                    AggiungiPunto(puntiy, d)

                    ' The start angle puts the first arc point on the right springing point. In
                    ' the example, it is pi/2 - atan(0.6/0.45), about 0.6435, where cos gives
                    ' 0.75·0.8 = 0.6 across and the y equals the springing line.
                    ang = Math.PI / 2 - Math.Atan(scala * geometria.Larghezza / 2 / dgeom)
                    theta = (Math.PI - 2 * ang) / (geometria.numLati / 2)

                    'qui pizzo l'arco esterno
                    For i = 1 To geometria.numLati / 2
                        poligonoesterno.punti(i) = New PointF(c + R2 * Math.Cos(ang), d + dgeom - R2 * Math.Sin(ang))
                        ang += theta
                    Next i
                    ' After 32 steps the angle is pi minus the start angle, the left springing
                    ' point. It is written over the loop's last entry at index 32.
                    poligonoesterno.punti(geometria.numLati / 2) = New PointF(c + R2 * Math.Cos(ang), d + dgeom - R2 * Math.Sin(ang))


                    AggiungiPunto(puntiy, d + dgeom - R2)
                    AggiungiPunto(puntiy, d + dgeom - R2 + geometria.SpessSup * scala)

                    'qui pizzo l'arco interno
                    ang = Math.PI / 2 - Math.Atan(Math.Sqrt(Math.Pow(X2, 2) - Math.Pow(dgeom, 2)) / dgeom)
                    theta = (Math.PI - 2 * ang) / (geometria.numLati / 2)

                    For i = 1 To geometria.numLati / 2
                        interna.punti(i) = New PointF(c + X2 * Math.Cos(ang), d + dgeom - X2 * Math.Sin(ang))
                        ang += theta
                    Next i
                    interna.punti(geometria.numLati / 2) = New PointF(c + X2 * Math.Cos(ang), d + dgeom - X2 * Math.Sin(ang))

                    poligoniinterni.Add(interna)

                ' Gable window: a triangular top rising Altezza2 over the half-width, on top of
                ' vertical sides. The glass is a five-point pentagon inset by SpessSup on the
                ' slopes and sides and by SpessInf at the bottom.
                Case E_TIPO_FINESTRA.E_ARCO_TRIANGOLARE
                    Dim altarco As Single = 0

                    Dim tang_alfa As Double = geometria.Altezza2 / (geometria.Larghezza / 2)
                    Dim cos_alfa As Double = Math.Cos(Math.Atan(tang_alfa))

                    c = ox
                    d = oy
                    geometria.numLati = 0

                    poligonoesterno.pt = 5
                    ReDim poligonoesterno.punti(4)
                    Dim interna As New POLIGONOR(5)

                    c += scala * geometria.Larghezza / 2
                    d += scala * geometria.Altezza / 2

                    ' Unlike the other arch cases, altarco already contains the main height before
                    ' disegnaSottoluce, so the outer bottom is Altezza plus any lower-panel height
                    ' below the apex.
                    altarco += geometria.Altezza
                    disegnaSottoluce(geometria, scala, altarco, -geometria.Larghezza / 2 + geometria.SpessLatSinistro, poligoniinterni, c, d, puntix, puntiy)

                    Dim ox_triangolo As Single = geometria.Larghezza * scala / 2
                    Dim oy_triangolo As Single = geometria.Altezza2 * scala

                    ' Apex at (c, d), the eaves Altezza2 lower at both sides, then the bottom
                    ' corners.
                    poligonoesterno.punti(0) = New PointF(c, d)
                    poligonoesterno.punti(1) = New PointF(c + ox_triangolo, d + oy_triangolo)
                    poligonoesterno.punti(2) = New PointF(c + ox_triangolo, d + altarco * scala)
                    poligonoesterno.punti(3) = New PointF(c - ox_triangolo, d + altarco * scala)
                    poligonoesterno.punti(4) = New PointF(c - ox_triangolo, d + oy_triangolo)

                    ox_triangolo = geometria.Larghezza * scala / 2 - geometria.SpessSup * scala

                    ' The glass apex drops by SpessSup/cos_alfa, the vertical offset of a sloped
                    ' line moved SpessSup inward. Its eaves then follow the roof slope inward to
                    ' the reduced half-width.
                    interna.punti(0) = New PointF(c, d + geometria.SpessSup / cos_alfa * scala)
                    interna.punti(1) = New PointF(c + ox_triangolo, d + geometria.SpessSup / cos_alfa * scala + ox_triangolo * tang_alfa)
                    interna.punti(2) = New PointF(c + ox_triangolo, d + geometria.Altezza * scala - geometria.SpessInf * scala)
                    interna.punti(3) = New PointF(c - ox_triangolo, d + geometria.Altezza * scala - geometria.SpessInf * scala)
                    interna.punti(4) = New PointF(c - ox_triangolo, d + geometria.SpessSup / cos_alfa * scala + ox_triangolo * tang_alfa)

                    poligoniinterni.Add(interna)

                    ' Adds the y of the first four points of every interior polygon and every
                    ' outer vertex. Unless the transom is arched, these lists are rebuilt again
                    ' right after the shape cases.
                    For i = 0 To poligoniinterni.Count - 1
                        For j = 0 To 3
                            AggiungiPunto(puntiy, poligoniinterni(i).punti(j).Y)
                        Next
                    Next

                    For i = 0 To poligonoesterno.punti.Length - 1
                        AggiungiPunto(puntix, poligonoesterno.punti(i).X)
                        AggiungiPunto(puntiy, poligonoesterno.punti(i).Y)
                    Next

            End Select

            ' The empty branches keep the coordinate lists built by the arch and curved cases.
            ' Every other type is rebuilt from the final vertices unless formaSopraluce is E_ARCO.
            If geometria.Tipo = E_TIPO_FINESTRA.E_ARCO_RIBASSATO Or geometria.Tipo = E_TIPO_FINESTRA.E_ARCO_SESTO_ACUTO Or geometria.Tipo = E_TIPO_FINESTRA.E_ARCO_TUTTO_SESTO Then

            ElseIf geometria.Tipo = E_TIPO_FINESTRA.E_CIRCOLARE Or geometria.Tipo = E_TIPO_FINESTRA.E_ELLITTICA Or geometria.Tipo = E_TIPO_FINESTRA.E_OVALE Then

            Else
                If geometria.formaSopraluce = E_TIPO_SOPRALUCE.E_ARCO Then

                Else

                    ' Clearing first leaves exactly the coordinates of all interior vertices
                    ' followed by all outer vertices, passed through AggiungiPunto, in place of
                    ' the per-case entries.
                    puntix.Clear()
                    puntiy.Clear()
                    For i = 0 To poligoniinterni.Count - 1
                        For j = 0 To poligoniinterni(i).punti.Length - 1
                            AggiungiPunto(puntix, poligoniinterni(i).punti(j).X)
                            AggiungiPunto(puntiy, poligoniinterni(i).punti(j).Y)
                        Next
                    Next
                    If poligonoesterno.punti IsNot Nothing Then
                        For i = 0 To poligonoesterno.punti.Length - 1
                            AggiungiPunto(puntix, poligonoesterno.punti(i).X)
                            AggiungiPunto(puntiy, poligonoesterno.punti(i).Y)
                        Next
                    End If


                End If
            End If
            ' esterno is the index of the main glass in poligoniinterni. It is 1 when another pane
            ' was added before it: a transom for rectangle and symmetric trapezoid, or a lower
            ' panel for the arch types, whose disegnaSottoluce call precedes the glass.
            Dim esterno As Integer = 0
            ' In Visual Basic, And binds tighter than Or, so this reads as (SopraLuce with a
            ' transom-capable type) or (Sottoluce with an arch type).
            If geometria.SopraLuce And (geometria.Tipo = E_TIPO_FINESTRA.E_RETTANGOLARE Or geometria.Tipo = E_TIPO_FINESTRA.E_TRAPEZIO_SIMMETRICO) Or geometria.Sottoluce And (geometria.Tipo = E_TIPO_FINESTRA.E_ARCO_TUTTO_SESTO Or geometria.Tipo = E_TIPO_FINESTRA.E_ARCO_SESTO_ACUTO Or geometria.Tipo = E_TIPO_FINESTRA.E_ARCO_RIBASSATO Or geometria.Tipo = E_TIPO_FINESTRA.E_ARCO_TRIANGOLARE) Then
                esterno = 1
            End If

            'sistemo la sottoluce nelle finestre ad arco
            If geometria.Sottoluce = True AndAlso (geometria.Tipo = E_TIPO_FINESTRA.E_ARCO_RIBASSATO Or geometria.Tipo = E_TIPO_FINESTRA.E_ARCO_SESTO_ACUTO Or geometria.Tipo = E_TIPO_FINESTRA.E_ARCO_TRIANGOLARE Or geometria.Tipo = E_TIPO_FINESTRA.E_ARCO_TUTTO_SESTO) Then
                ' Without a grid, the arch types' two panes are swapped so the main glass comes
                ' first and the lower panel last, matching the order other types produce. This
                ' relies on exactly two entries being present.
                If geometria.NDivOrizz = 0 And geometria.NDivVert = 0 Then
                    Dim lis As New List(Of POLIGONOR)
                    lis.Add(poligoniinterni(1))
                    lis.Add(poligoniinterni(0))
                    poligoniinterni = lis
                End If
            End If

            ' The grid is applied to every type except user values, and only when at least one
            ' horizontal or vertical divider is requested.
            If geometria.Tipo <> E_TIPO_FINESTRA.E_VALORI_UTENTE Then

                If geometria.NDivOrizz > 0 Or geometria.NDivVert > 0 Then
#Region "divisori interni"

                    ' A copy of the main glass gives the bounding box the grid is laid over, and a
                    ' Polygon2D version is used to clip each cell.
                    Dim vetro As New POLIGONOR(poligoniinterni(esterno).pt)
                    Dim minYvetro As Single = Single.MaxValue
                    Dim maxYvetro As Single = Single.MinValue
                    Dim minXvetro As Single = Single.MaxValue
                    Dim maxXvetro As Single = Single.MinValue
                    Dim poli As New Polygon2D

                    'vetro interno
                    For i = 0 To vetro.punti.Length - 1
                        vetro.punti(i) = New PointF(poligoniinterni(esterno).punti(i).X, poligoniinterni(esterno).punti(i).Y)
                        maxYvetro = Math.Max(maxYvetro, vetro.punti(i).Y)
                        minYvetro = Math.Min(minYvetro, vetro.punti(i).Y)
                        maxXvetro = Math.Max(maxXvetro, vetro.punti(i).X)
                        minXvetro = Math.Min(minXvetro, vetro.punti(i).X)
                        poli.Add(New Point2D(poligoniinterni(esterno).punti(i).X, poligoniinterni(esterno).punti(i).Y))
                    Next

                    Dim ampiezzaYvetro As Single = maxYvetro - minYvetro
                    Dim ampiezzaXvetro As Single = maxXvetro - minXvetro

                    ' Cell size is the glass extent minus all divider widths, shared equally. For
                    ' example, a glass 100 wide with 2 vertical dividers of 0.04 at scala 100
                    ' gives (100 - 8)/3, about 30.67 per cell.
                    Dim ampiezzaXdivisori As Single = (ampiezzaXvetro - scala * (geometria.NDivVert * geometria.SpessDivVert)) / (geometria.NDivVert + 1)
                    Dim ampiezzaYdivisori As Single = (ampiezzaYvetro - scala * (geometria.NDivOrizz * geometria.SpessDivOrizz)) / (geometria.NDivOrizz + 1)

                    Dim listamuro As New List(Of Polygon2D)
                    ' The clipping polygon is turned to positive orientation and slightly outset
                    ' by 0.001 before the intersections.
                    If poli.GetArea() < 0 Then poli.Reverse()
                    poli.Outset(0.001)
                    listamuro.Add(poli)

                    Dim poligonoSOPRALUCE As POLIGONOR = Nothing
                    Dim poligonoSOTTOLUCE As POLIGONOR = Nothing
                    ' The transom and lower-panel panes are saved before the list is cleared. For
                    ' the arch types, the lower panel is at index 0, because no swap was done when
                    ' dividers exist.
                    If geometria.SopraLuce Then poligonoSOPRALUCE = poligoniinterni(0)
                    If geometria.Sottoluce Then
                        If geometria.Tipo = E_TIPO_FINESTRA.E_ARCO_TUTTO_SESTO Or geometria.Tipo = E_TIPO_FINESTRA.E_ARCO_SESTO_ACUTO Or geometria.Tipo = E_TIPO_FINESTRA.E_ARCO_RIBASSATO Or geometria.Tipo = E_TIPO_FINESTRA.E_ARCO_TRIANGOLARE Then
                            poligonoSOTTOLUCE = poligoniinterni(0)
                        Else
                            poligonoSOTTOLUCE = poligoniinterni(poligoniinterni.Count - 1)
                        End If
                    End If

                    ' From here the list is rebuilt: the transom, then the grid cells row by row
                    ' from the top and left to right in each row, then the lower panel.
                    poligoniinterni.Clear()

                    If geometria.SopraLuce And (geometria.Tipo = E_TIPO_FINESTRA.E_RETTANGOLARE Or geometria.Tipo = E_TIPO_FINESTRA.E_TRAPEZIO_SIMMETRICO) Then
                        poligoniinterni.Add(poligonoSOPRALUCE)
                    End If

                    c = minXvetro
                    d = minYvetro
                    ' Complex grids take explicit row heights and column widths. The cells are
                    ' built only when the lists have exactly one more entry than the divider
                    ' counts; otherwise no cells are added.
                    If geometria.complessa = True Then
                        Dim divisoriH As Integer = geometria.complessa_hRiquadri.Count - 1
                        Dim divisoriL As Integer = geometria.complessa_lRiquadri.Count - 1
                        If geometria.NDivOrizz = divisoriH And geometria.NDivVert = divisoriL Then ' mantiene il controllo
                            For ii As Integer = 1 To geometria.NDivOrizz + 1
                                c = minXvetro
                                For j As Integer = 1 To geometria.NDivVert + 1
                                    Dim poligono As New Polygon2D
                                    poligono.Add(New Point2D(c, d))
                                    poligono.Add(New Point2D(c + scala * geometria.complessa_lRiquadri(j - 1), d))
                                    poligono.Add(New Point2D(c + scala * geometria.complessa_lRiquadri(j - 1), d + scala * geometria.complessa_hRiquadri(ii - 1)))
                                    poligono.Add(New Point2D(c, d + scala * geometria.complessa_hRiquadri(ii - 1)))

                                    c += scala * geometria.complessa_lRiquadri(j - 1) + geometria.SpessDivVert * scala

                                    If poligono.GetArea() < 0 Then poligono.Reverse()

                                    Dim gragliaPoli As New List(Of Polygon2D)
                                    gragliaPoli.Add(poligono)

                                    ' Each cell is clipped to the glass, so cells crossing a
                                    ' sloped or curved edge take that edge's shape. Only the first
                                    ' resulting polygon is kept.
                                    Dim listaPoli As List(Of Polygon2D) = Polygon2D.GetIntersection(listamuro, gragliaPoli)

                                    ' The clipped polygon is copied vertex by vertex into a
                                    ' POLIGONOR and added only when it has points.
                                    Dim poligonoR As New POLIGONOR(listaPoli(0).Count)
                                    For jj As Integer = 0 To poligonoR.pt - 1
                                        poligonoR.punti(jj) = New PointF(listaPoli(0)(jj).X, listaPoli(0)(jj).Y)
                                    Next

                                    If poligonoR.punti.Length > 0 Then poligoniinterni.Add(poligonoR)

                                Next
                                ' The next row starts below this row's height plus one horizontal
                                ' divider; columns restart at the glass's left edge for each row.
                                d += scala * geometria.complessa_hRiquadri(ii - 1) + geometria.SpessDivOrizz * scala

                            Next

                        End If
                    Else
                        ' Uniform grid: every cell is ampiezzaXdivisori by ampiezzaYdivisori,
                        ' starting at the glass's bounding-box top-left and stepping over the
                        ' divider widths.
                        For ii As Integer = 1 To geometria.NDivOrizz + 1
                            c = minXvetro
                            For j As Integer = 1 To geometria.NDivVert + 1
                                Dim poligono As New Polygon2D
                                poligono.Add(New Point2D(c, d))
                                poligono.Add(New Point2D(c + ampiezzaXdivisori, d))
                                poligono.Add(New Point2D(c + ampiezzaXdivisori, d + ampiezzaYdivisori))
                                poligono.Add(New Point2D(c, d + ampiezzaYdivisori))

                                c += ampiezzaXdivisori + geometria.SpessDivVert * scala

                                If poligono.GetArea() < 0 Then poligono.Reverse()

                                Dim gragliaPoli As New List(Of Polygon2D)
                                gragliaPoli.Add(poligono)


                                Dim listaPoli As List(Of Polygon2D) = Polygon2D.GetIntersection(listamuro, gragliaPoli)


                                Dim poligonoR As New POLIGONOR(listaPoli(0).Count)
                                For jj As Integer = 0 To poligonoR.pt - 1
                                    poligonoR.punti(jj) = New PointF(listaPoli(0)(jj).X, listaPoli(0)(jj).Y)
                                Next

                                If poligonoR.punti.Length > 0 Then poligoniinterni.Add(poligonoR)

                            Next
                            d += ampiezzaYdivisori + geometria.SpessDivOrizz * scala

                        Next
                    End If

                    ' The lower panel goes back at the end of the list for every type that can
                    ' have one.
                    If geometria.Sottoluce And (geometria.Tipo = E_TIPO_FINESTRA.E_RETTANGOLARE Or geometria.Tipo = E_TIPO_FINESTRA.E_TRAPEZIO_SIMMETRICO Or geometria.Tipo = E_TIPO_FINESTRA.E_TRAPEZIO Or geometria.Tipo = E_TIPO_FINESTRA.E_TRIANGOLO Or geometria.Tipo = E_TIPO_FINESTRA.E_ARCO_TUTTO_SESTO Or geometria.Tipo = E_TIPO_FINESTRA.E_ARCO_SESTO_ACUTO Or geometria.Tipo = E_TIPO_FINESTRA.E_ARCO_RIBASSATO Or geometria.Tipo = E_TIPO_FINESTRA.E_ARCO_TRIANGOLARE) Then
                        poligoniinterni.Add(poligonoSOTTOLUCE)
                    End If

#End Region

                End If

            End If

            'sistemo la y in comune per i punti del poligono esterno
            Dim minY As Single = 0
            ' Finds the outer polygon's smallest y, its topmost point in y-down coordinates. The i
            ' = 0 test seeds the minimum from the first vertex.
            For i = 0 To poligonoesterno.pt - 1
                If i = 0 Or minY > poligonoesterno.punti(i).Y Then minY = poligonoesterno.punti(i).Y
            Next
            ' dd moves the whole drawing so the outline's top sits at oy. For example, a round
            ' arch with oy 10, Altezza 2, Larghezza 1.2 and scala 100 has its crown at -90, so dd
            ' is 100.
            Dim dd As Single = oy - minY
            For i = 0 To poligonoesterno.pt - 1
                poligonoesterno.punti(i) = New PointF(poligonoesterno.punti(i).X, poligonoesterno.punti(i).Y + dd)
            Next
            Dim lista As New List(Of Integer)
            'sistemo la y nei poligoni interni
            For i = 0 To poligoniinterni.Count - 1
                ' Entries that are Nothing, such as a transom or lower panel that was never set,
                ' are recorded for removal instead of being shifted.
                If poligoniinterni(i) Is Nothing Then
                    lista.Add(i)
                Else
                    For j = 0 To poligoniinterni(i).pt - 1
                        poligoniinterni(i).punti(j) = New PointF(poligoniinterni(i).punti(j).X, poligoniinterni(i).punti(j).Y + dd)
                    Next
                End If
            Next

            ' Indices are removed from highest to lowest, so each removal leaves the remaining
            ' recorded indices still valid.
            If lista.Count > 0 Then
                lista.Reverse()
                Do While True
                    If lista.Count = 0 Then Exit Do
                    poligoniinterni.RemoveAt(lista(0))
                    lista.RemoveAt(0)
                Loop
            End If


            ' Only y values move, so puntiy gets the same dd while puntix is unchanged.
            For i = 0 To puntiy.Count - 1
                puntiy(i) += dd
            Next


            ' Converts the geometry back with daM_aCM, mirroring the conversion done on entry.
            If centimetri = False Then geometria = daM_aCM(geometria)

        End Sub

#End Region


    End Class

End Namespace

' Provides the plane geometry of a Struttura element: tests whether a point lies in its outline,
' whether its outline meets a polygon, and the height at a wall corner or along a wall. It also
' builds the four corner points from the baseline, thickness and alignment, or reads them from the
' stored polygon in set orders, and places points outside the element with their direction
' vectors. Non-window corners come from Grafica.Punti(0)→Punti(1) through Versore_Dx/Versore_Dy,
' Spessore and Allineamento in GetVertex, which the hit tests, OnVertex, GetBaricentroParete and
' CreaGangli reuse. GetVertex2/3/4 and CreaGangliUltimate read Grafica.Polig instead.
' PuntoNelSerramento briefly overwrites the shared Spessore field and sets it back.
Imports System.Math
Imports System.Drawing.Drawing2D
Imports System.Runtime.CompilerServices
Imports System.Xml.Serialization
Imports Logical.Strumenti.Grafiche
Imports ProtoBuf
Imports devDept.Eyeshot
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.Editors.DateTimeAdv
Imports DevExpress.XtraGrid
Imports System.Diagnostics.Eventing
Imports System.ComponentModel.DataAnnotations
Imports Logical.Strumenti.Contestuali
Imports Syncfusion.DocIO
Imports TERMOLOG.Archivi.ElementiGrafici
Imports Syncfusion.ExcelConverter
Imports System.Web
Imports System.Web.Script.Serialization
Imports RensaTra
Imports DevExpress.XtraRichEdit.Model
Imports Logical.ElementiGrafici
Imports TERMOLOG.Computi
Imports WW.Math.Geometry
Imports System.Windows.Forms.LinkLabel
Imports WW.Math
Imports System.Web.Configuration

Namespace ElementiGrafici
    Partial Public Class Struttura
        Implements ICloneable

        ''' <summary>
        ''' Uses the outline from Grafica.GetPoligono when there is one. With inflate set, a
        ''' window's outline grows by 0.3 and any other type's by 5/1000 = 0.005. When GetPoligono
        ''' returns Nothing, windows go to PuntoNelSerramento and everything else to PuntoNelMuro,
        ''' which returns False for any type but E_PARETE. Runtime errors are skipped by On Error
        ''' Resume Next, and falling off the end returns False.
        ''' </summary>
        Public Function PuntoNelPoligono(x As Single, y As Single, Optional inflate As Boolean = False) As Boolean
            On Error Resume Next
            With Grafica
                Dim polig As Polygon2D = .GetPoligono(0, 0, Nothing, False, False)
                If polig IsNot Nothing Then
                    If inflate Then

                        If Tipo = E_TIPO_OGGETTO_DISPERSIONI.E_FINESTRA Then
                            polig.Outset(0.3)
                        Else
                            polig.Outset(5 / 1000)
                        End If

                    End If

                    If polig.IsInside(New Point2D(x, y)) Then
                        Return True
                    Else
                        Return False
                    End If
                Else
                    If Tipo = E_TIPO_OGGETTO_DISPERSIONI.E_FINESTRA Then
                        Return Me.PuntoNelSerramento(x, y, inflate)
                    Else
                        Return Me.PuntoNelMuro(x, y, inflate)
                    End If
                End If
            End With
        End Function

        ''' <summary>
        ''' Builds the element's quad from GetVertex and reports True when the library intersection
        ''' of that quad with polig returns at least one piece, and False when it returns Nothing or
        ''' an empty list.
        ''' </summary>
        Public Function Overlap(polig As WW.Math.Geometry.Polygon2D) As Boolean
            On Error Resume Next

            Dim pa, pb, pc, pd As WW.Math.Point2D
            GetVertex(pa, pb, pc, pd)

            Dim polig2 As New WW.Math.Geometry.Polygon2D
            polig2.Add(pa)
            polig2.Add(pb)
            polig2.Add(pc)
            polig2.Add(pd)


            ' Both outlines are turned to a non-negative signed area, so the intersection receives
            ' them with the same winding whatever order their vertices came in.
            If polig2.GetArea < 0 Then polig2.Reverse()
            If polig.GetArea < 0 Then polig.Reverse()

            Dim lst As New List(Of WW.Math.Geometry.Polygon2D)
            Dim lstb As New List(Of WW.Math.Geometry.Polygon2D)

            lst.Add(polig2)
            lstb.Add(polig)

            Dim ris As List(Of WW.Math.Geometry.Polygon2D) = WW.Math.Geometry.Polygon2D.GetIntersection(lst, lstb)

            If ris Is Nothing OrElse ris.Count = 0 Then

                Return False
            Else

                Return True

            End If
        End Function

        ''' <summary>
        ''' Tests only walls; every other type returns False. The quad comes from GetVertex and is
        ''' offset before the test: by Spessore / 3 with inflate (a 0.3 thick wall grows by 0.1),
        ''' otherwise by 1/100 so points on the boundary still count.
        ''' </summary>
        Public Function PuntoNelMuro(x As Single, y As Single, Optional inflate As Boolean = False) As Boolean

            On Error Resume Next
            If Tipo <> E_TIPO_OGGETTO_DISPERSIONI.E_PARETE Then
                Return False
            End If

            Dim Va, Vb, Vc, Vd As WW.Math.Point2D
            GetVertex(Va, Vb, Vc, Vd)

            Dim poliglinea As New WW.Math.Geometry.Polygon2D
            poliglinea.Add(Va)
            poliglinea.Add(Vb)
            poliglinea.Add(Vc)
            poliglinea.Add(Vd)


            ' Normalises the winding before the offset, so the outset acts on a consistently
            ' oriented quad whatever order GetVertex produced.
            If poliglinea.GetArea < 0 Then poliglinea.Reverse()


            If inflate Then
                WW.Math.Geometry.Polygon2D.Outset(poliglinea, Spessore / 3)
            Else
                WW.Math.Geometry.Polygon2D.Outset(poliglinea, 1 / 100)
            End If
            Dim p As New WW.Math.Point2D(x, y)
            If WW.Math.Geometry.Polygon2D.IsInside(p, poliglinea) Then Return True

            Return False
        End Function

        ''' <summary>
        ''' Tests only windows, whose corners GetVertex reads straight from Punti(0..3). With
        ''' inflate the outline grows by Spessore, and a zero thickness is replaced by 0.2 for this
        ''' purpose. Spessore 0 therefore grows by 0.2, and Spessore 0.1 grows by 0.1. Without
        ''' inflate the growth is 1/100.
        ''' </summary>
        Public Function PuntoNelSerramento(x As Single, y As Single, Optional inflate As Boolean = False) As Boolean

            On Error Resume Next
            If Tipo <> E_TIPO_OGGETTO_DISPERSIONI.E_FINESTRA Then
                Return False
            End If
            Dim spessoreIniziale As Single = Spessore
            If Spessore = 0 Then Spessore = 20 / 100

            Dim Va, Vb, Vc, Vd As WW.Math.Point2D
            GetVertex(Va, Vb, Vc, Vd)

            Dim poliglinea As New WW.Math.Geometry.Polygon2D
            poliglinea.Add(Va)
            poliglinea.Add(Vb)
            poliglinea.Add(Vc)
            poliglinea.Add(Vd)


            If poliglinea.GetArea < 0 Then poliglinea.Reverse()


            If inflate Then
                WW.Math.Geometry.Polygon2D.Outset(poliglinea, Spessore)
            Else
                WW.Math.Geometry.Polygon2D.Outset(poliglinea, 1 / 100)
            End If
            ' From here on, Spessore holds its value on entry again. GetVertex does not read it
            ' for windows, so the outline built above is unaffected.
            Spessore = spessoreIniziale
            Dim p As New WW.Math.Point2D(x, y)
            If WW.Math.Geometry.Polygon2D.IsInside(p, poliglinea) Then Return True

            Return False
        End Function

        ''' <summary>
        ''' Same wall-only test as PuntoNelMuro, but the corners come from the stored polygon via
        ''' GetVertex2 with dither on. The quad is therefore already stretched by 0.0005 at each end
        ''' along its length before the usual offset.
        ''' </summary>
        Public Function PuntoNelMuro2(x As Single, y As Single, Optional inflate As Boolean = False) As Boolean

            On Error Resume Next

            If Tipo <> E_TIPO_OGGETTO_DISPERSIONI.E_PARETE Then
                Return False
            End If

            Dim Va, Vb, Vc, Vd As WW.Math.Point2D
            GetVertex2(Va, Vb, Vc, Vd, True)

            Dim poliglinea As New WW.Math.Geometry.Polygon2D
            poliglinea.Add(Va)
            poliglinea.Add(Vb)
            poliglinea.Add(Vc)
            poliglinea.Add(Vd)


            If poliglinea.GetArea < 0 Then poliglinea.Reverse()


            If inflate Then
                WW.Math.Geometry.Polygon2D.Outset(poliglinea, Spessore / 3)
            Else
                WW.Math.Geometry.Polygon2D.Outset(poliglinea, 1 / 100)
            End If
            Dim p As New WW.Math.Point2D(x, y)
            If WW.Math.Geometry.Polygon2D.IsInside(p, poliglinea) Then Return True

            Return False
        End Function

        ''' <summary>
        ''' Returns whether (x, y) lies on this element and, if so, sets zeta to the height there
        ''' minus zetaprecedente. The corners are matched first with a tolerance of 0.001 on each
        ''' axis. Va and Vd lie at the Punti(0) end in GetVertex and take H1; Vb and Vc lie at the
        ''' Punti(1) end and take H2. When DimensioniAuto is set only the corners count. zeta is
        ''' reset to 0 so a False result never leaves a stale value.
        ''' </summary>
        Public Function OnVertex(x As Single, y As Single, xp As Single, yp As Single, zetaprecedente As Single, ByRef zeta As Single) As Boolean
            On Error Resume Next
            Dim Va, Vb, Vc, Vd As WW.Math.Point2D
            GetVertex(Va, Vb, Vc, Vd)

            zeta = 0

            If Abs(x - Va.X) < 0.001 And Abs(y - Va.Y) < 0.001 Then
                zeta = H1 - zetaprecedente
                Return True
            ElseIf Abs(x - Vb.X) < 0.001 And Abs(y - Vb.Y) < 0.001 Then
                zeta = H2 - zetaprecedente
                Return True
            ElseIf Abs(x - Vc.X) < 0.001 And Abs(y - Vc.Y) < 0.001 Then
                zeta = H2 - zetaprecedente
                Return True
            ElseIf Abs(x - Vd.X) < 0.001 And Abs(y - Vd.Y) < 0.001 Then
                zeta = H1 - zetaprecedente
                Return True
            End If

            If DimensioniAuto Then
                Return False
            End If
            ' Off the corners, the height is interpolated linearly from H1 to H2 over
            ' Grafica.Lunghezza. The distance used is the straight-line distance to the nearer
            ' start corner (Va or Vd). Example: H1 = 3, H2 = 4, Lunghezza = 5 and a point 2 from
            ' the start gives 3 + 1 * 2 / 5 = 3.4, minus zetaprecedente.
            Dim deltaz As Single = H2 - H1

            Dim dista, distdesx As Single
            dista = Math.Sqrt((x - Va.X) ^ 2 + (y - Va.Y) ^ 2)
            distdesx = Math.Sqrt((x - Vd.X) ^ 2 + (y - Vd.Y) ^ 2)

            If distdesx < dista Then
                dista = distdesx
            End If

            ' The interpolated height is returned only for points inside the wall as inflated by
            ' PuntoNelMuro. That test fails for non-walls, so other types get True only on an
            ' exact corner.
            If PuntoNelMuro(x, y, True) Then
                zeta = H1 + deltaz * dista / Grafica.Lunghezza - zetaprecedente
                Return True
            Else
                Return False
            End If

        End Function

        ''' <summary>
        ''' Builds a quad of thickness s on the segment (x1, y1)→(x2, y2). (u, sx) is the unit
        ''' direction, and (-sx, u) is that direction turned +90°. E_CENTRO places pa, pb at s/2 on
        ''' the +90° side and pc, pd at s/2 on the other side. E_DESTRA keeps pa, pb on the segment
        ''' and puts pc, pd at s on the +90° side. E_SINISTRA keeps pa, pb on the segment and puts
        ''' pc, pd at s on the −90° side. A zero-length segment, or any other filo value, leaves the
        ''' ByRef points as they came in.
        ''' </summary>
        Public Shared Sub GetOppositeSide(x1 As Single, y1 As Single, x2 As Single, y2 As Single, s As Single, filo As E_TIPO_ALLINEAMENTO, ByRef pa As PointF, ByRef pb As PointF, ByRef pc As PointF, ByRef pd As PointF)
            Dim u As Single
            Dim d, sx, x, y As Single

            d = Sqrt((x2 - x1) ^ 2 + (y2 - y1) ^ 2)

            If d = 0 Then Exit Sub

            u = (x2 - x1) / d
            sx = (y2 - y1) / d


            Select Case filo
                ' Example: (0,0)→(10,0) with s = 0.3 gives u = 1 and sx = 0, so pa = (0, 0.15), pb
                ' = (10, 0.15), pc = (0, -0.15) and pd = (10, -0.15).
                Case E_TIPO_ALLINEAMENTO.E_CENTRO

                    x = x1 - sx * s / 2
                    y = y1 + u * s / 2

                    Dim vr2x, vr2y As Single
                    vr2x = x2 - sx * s / 2
                    vr2y = y2 + u * s / 2

                    pa = New PointF(x, y)
                    pb = New PointF(vr2x, vr2y)


                    x = x1 + sx * s / 2
                    y = y1 - u * s / 2

                    vr2x = x2 + sx * s / 2
                    vr2y = y2 - u * s / 2

                    pc = New PointF(x, y)
                    pd = New PointF(vr2x, vr2y)


                Case E_TIPO_ALLINEAMENTO.E_DESTRA


                    pa = New PointF(x1, y1)
                    pb = New PointF(x2, y2)

                    x = x1 - sx * s
                    y = y1 + u * s

                    Dim vr2x, vr2y As Single
                    vr2x = x2 - sx * s
                    vr2y = y2 + u * s

                    pc = New PointF(x, y)
                    pd = New PointF(vr2x, vr2y)

                Case E_TIPO_ALLINEAMENTO.E_SINISTRA

                    pa = New PointF(x1, y1)
                    pb = New PointF(x2, y2)

                    x = x1 + sx * s
                    y = y1 - u * s

                    Dim vr2x, vr2y As Single
                    vr2x = x2 + sx * s
                    vr2y = y2 - u * s

                    pc = New PointF(x, y)
                    pd = New PointF(vr2x, vr2y)


            End Select

        End Sub

        ''' <summary>
        ''' Reads the stored polygon in the order 0, 3, 2, 1, so the Polig(0)–Polig(3) side becomes
        ''' Pa–Pb and Pc–Pd is the side opposite it. The unit direction from Polig(0) to Polig(3) is
        ''' used only for dithering.
        ''' </summary>
        Public Sub GetVertex2(ByRef Pa As Point2D, ByRef Pb As Point2D, ByRef Pc As Point2D, ByRef Pd As Point2D, dither As Boolean)
            On Error Resume Next

            Pa = New Point2D(Grafica.Polig(0).X, Grafica.Polig(0).Y)
            Pb = New Point2D(Grafica.Polig(3).X, Grafica.Polig(3).Y)

            Dim deltaX As Double = Pb.X - Pa.X
            Dim deltaY As Double = Pb.Y - Pa.Y

            Dim Lunghezza As Double = Math.Sqrt(deltaX * deltaX + deltaY * deltaY)


            deltaX /= Lunghezza
            deltaY /= Lunghezza

            Dim diff As Double = 5 / 10000 'tolleranza

            ' With dither on, Pa and Pd move back and Pb and Pc move forward by 0.0005 along that
            ' direction. This lengthens the quad by 0.001 in total without changing its width.
            If dither Then
                Pa = New Point2D(Grafica.Polig(0).X - deltaX * diff, Grafica.Polig(0).Y - deltaY * diff)
                Pb = New Point2D(Grafica.Polig(3).X + deltaX * diff, Grafica.Polig(3).Y + deltaY * diff)
                Pc = New Point2D(Grafica.Polig(2).X + deltaX * diff, Grafica.Polig(2).Y + deltaY * diff)
                Pd = New Point2D(Grafica.Polig(1).X - deltaX * diff, Grafica.Polig(1).Y - deltaY * diff)
            Else
                Pa = New Point2D(Grafica.Polig(0).X, Grafica.Polig(0).Y)
                Pb = New Point2D(Grafica.Polig(3).X, Grafica.Polig(3).Y)
                Pc = New Point2D(Grafica.Polig(2).X, Grafica.Polig(2).Y)
                Pd = New Point2D(Grafica.Polig(1).X, Grafica.Polig(1).Y)
            End If

        End Sub

        ''' <summary>
        ''' Without stored polygon points, this falls back to the corners computed by GetVertex.
        ''' Otherwise it returns Polig(0), Polig(3), Polig(2) and Polig(1) as Pa..Pd, the same order
        ''' as GetVertex2 without dither.
        ''' </summary>
        Public Sub GetVertex3(ByRef Pa As Point2D, ByRef Pb As Point2D, ByRef Pc As Point2D, ByRef Pd As Point2D)
            On Error Resume Next

            If Grafica.Polig.Count = 0 Then
                GetVertex(Pa, Pb, Pc, Pd)
                Exit Sub
            End If

            Pa = New Point2D(Grafica.Polig(0).X, Grafica.Polig(0).Y)
            Pb = New Point2D(Grafica.Polig(3).X, Grafica.Polig(3).Y)
            Pc = New Point2D(Grafica.Polig(2).X, Grafica.Polig(2).Y)
            Pd = New Point2D(Grafica.Polig(1).X, Grafica.Polig(1).Y)
        End Sub

        ''' <summary>
        ''' Reorders the GetVertex3 corners against the baseline Punti(0)→Punti(1). The pair nearer
        ''' to the baseline's line ends up as Pa–Pb, with Pa→Pb pointing the same way as the
        ''' baseline, and Pc, Pd become the far side. Each branch swaps whole pairs, so the corners
        ''' stay in their cyclic order Pa, Pb, Pc, Pd. When Pa and Pd are equally far from the line,
        ''' the Pd branch is taken.
        ''' </summary>
        Public Sub GetVertex4(ByRef Pa As Point2D, ByRef Pb As Point2D, ByRef Pc As Point2D, ByRef Pd As Point2D)
            On Error Resume Next

            Dim v1 As New Vector2D(Grafica.Punti(1).X - Grafica.Punti(0).X, Grafica.Punti(1).Y - Grafica.Punti(0).Y)
            v1.Normalize()
            Dim l1 As New Line2D(Grafica.Punti(0).X, Grafica.Punti(0).Y, v1.X, v1.Y)

            GetVertex3(Pa, Pb, Pc, Pd)

            Dim DistPa As Single = l1.GetDistance(Pa)
            Dim DistPd As Single = l1.GetDistance(Pd)

            If DistPa < DistPd Then 'è Pa uno dei vertici vicini
                Dim v2 As New Vector2D(Pb.X - Pa.X, Pb.Y - Pa.Y)
                Dim prod As Double = Vector2D.DotProduct(v2, v1)
                If prod > 0 Then
                    Exit Sub
                Else
                    Swap(Pa, Pb)
                    Swap(Pc, Pd)
                End If
            Else 'è Pd uno dei vertici vicini
                Dim v2 As New Vector2D(Pc.X - Pd.X, Pc.Y - Pd.Y)
                Dim prod As Double = Vector2D.DotProduct(v2, v1)

                ' The Pd–Pc side is the near one here. If Pd→Pc runs against the baseline, Pc and
                ' Pd swap roles with Pa and Pb (new Pa = old Pc). Otherwise new Pa = old Pd and
                ' new Pb = old Pc.
                If prod < 0 Then
                    Swap(Pa, Pc)
                    Swap(Pb, Pd)
                Else
                    Swap(Pa, Pd)
                    Swap(Pb, Pc)


                End If
            End If

        End Sub

        Private Sub Swap(ByRef p1 As Point2D, ByRef p2 As Point2D)

            Dim p As Point2D = p1
            p1 = p2
            p2 = p

        End Sub

        ''' <summary>
        ''' Windows return Punti(0..3) unchanged. For every other type the quad is built from the
        ''' baseline, its unit direction (dx, dy) and half the thickness Riduz. Pa and Pd are at the
        ''' Punti(0) end, Pb and Pc at the Punti(1) end, and Pa, Pb lie on the (-dy, dx) side.
        ''' </summary>
        Public Sub GetVertex(ByRef Pa As Point2D, ByRef Pb As Point2D, ByRef Pc As Point2D, ByRef Pd As Point2D)
            On Error Resume Next

            Select Case Tipo

                Case E_TIPO_OGGETTO_DISPERSIONI.E_FINESTRA
                    Pa = New Point2D(Grafica.Punti(0).X, Grafica.Punti(0).Y)
                    Pb = New Point2D(Grafica.Punti(1).X, Grafica.Punti(1).Y)
                    Pc = New Point2D(Grafica.Punti(2).X, Grafica.Punti(2).Y)
                    Pd = New Point2D(Grafica.Punti(3).X, Grafica.Punti(3).Y)
                    Exit Sub


                Case Else


            End Select


            Dim dx, dy As Single


            ' A zero-length baseline makes both components 0, so all four corners collapse onto
            ' the baseline points.
            dx = Versore_Dx()
            dy = Versore_Dy()
            Dim Riduz As Single = Spessore / 2
            Dim Pa0x, Pb0x, Pa0y, Pb0y As Single


            Pa0x = Grafica.Punti(0).X
            Pa0y = Grafica.Punti(0).Y

            Pb0x = Grafica.Punti(1).X
            Pb0y = Grafica.Punti(1).Y

            ' First the baseline is moved to the wall's centre line. E_DESTRA shifts it by +Riduz
            ' along (-dy, dx), E_SINISTRA by -Riduz, and E_CENTRO leaves it in place. Example:
            ' baseline (0,0)→(4,0) with Spessore 0.2. E_DESTRA gives Pa = (0,0.2), Pb = (4,0.2),
            ' Pc = (4,0) and Pd = (0,0), so the baseline is the Pc–Pd face. E_SINISTRA gives Pa =
            ' (0,0), Pb = (4,0), Pc = (4,-0.2) and Pd = (0,-0.2).
            Select Case Allineamento
                Case E_TIPO_ALLINEAMENTO.E_DESTRA
                    Pa0x -= dy * Riduz
                    Pa0y += dx * Riduz

                    Pb0x -= dy * Riduz
                    Pb0y += dx * Riduz
                Case E_TIPO_ALLINEAMENTO.E_SINISTRA
                    Pa0x += dy * Riduz
                    Pa0y -= dx * Riduz

                    Pb0x += dy * Riduz
                    Pb0y -= dx * Riduz

                Case E_TIPO_ALLINEAMENTO.E_CENTRO

            End Select

            Pa = New Point2D(Pa0x - dy * Riduz, Pa0y + dx * Riduz)
            Pb = New Point2D(Pb0x - dy * Riduz, Pb0y + dx * Riduz)
            Pc = New Point2D(Pb0x + dy * Riduz, Pb0y - dx * Riduz)
            Pd = New Point2D(Pa0x + dy * Riduz, Pa0y - dx * Riduz)
        End Sub


        ''' <summary>
        ''' Returns the midpoint of Pa and Pd, which for a wall is the middle of its Punti(0) end
        ''' across the thickness. In the E_DESTRA example above this is (0, 0.1). When Spessore is
        ''' zero or negative, Pa and Pd coincide, so the midpoint of Pa–Pb (half way along the
        ''' length) is used instead.
        ''' </summary>
        Public Function GetBaricentroParete() As Point2D
            Dim Pa, Pb, Pc, Pd As Point2D


            GetVertex(Pa, Pb, Pc, Pd)

            If Spessore > 0 Then
                Return New Point2D((Pa.X + Pd.X) / 2, (Pa.Y + Pd.Y) / 2)
            Else
                Return New Point2D((Pa.X + Pb.X) / 2, (Pa.Y + Pb.Y) / 2) 'solo per aperture nel muro o per muri di spessore 0
            End If

        End Function

        ''' <summary>
        ''' X component of the unit vector from Punti(0) to Punti(1). Example: (0,0)→(3,4) gives 3 /
        ''' 5 = 0.6. A zero-length baseline returns Nothing, which is 0 as a Single.
        ''' </summary>
        Public Function Versore_Dx() As Single


            On Error Resume Next

            Dim Pa0x, Pb0x, Pa0y, Pb0y, L As Single


            Pa0x = Grafica.Punti(0).X
            Pa0y = Grafica.Punti(0).Y

            Pb0x = Grafica.Punti(1).X
            Pb0y = Grafica.Punti(1).Y

            L = Sqrt((Pa0x - Pb0x) ^ 2 + (Pa0y - Pb0y) ^ 2)

            If L = 0 Then Return Nothing


            Return (Pb0x - Pa0x) / L


        End Function

        ''' <summary>
        ''' Y component of the same unit vector; 0.8 in the (0,0)→(3,4) example, and 0 for a
        ''' zero-length baseline.
        ''' </summary>
        Public Function Versore_Dy() As Single

            On Error Resume Next

            Dim Pa0x, Pb0x, Pa0y, Pb0y, L As Single


            Pa0x = Grafica.Punti(0).X
            Pa0y = Grafica.Punti(0).Y

            Pb0x = Grafica.Punti(1).X
            Pb0y = Grafica.Punti(1).Y

            L = Sqrt((Pa0x - Pb0x) ^ 2 + (Pa0y - Pb0y) ^ 2)

            If L = 0 Then Return Nothing

            Return (Pb0y - Pa0y) / L


        End Function
        ''' <summary>
        ''' Each predicate compares Tipo with one or more enum values. Where a branch does not match
        ''' and there is no explicit Return, the function returns its default, False. IsFinestra
        ''' also accepts E_VELUX unless noVelux is set.
        ''' </summary>
        Public Function IsFinestra(Optional noVelux As Boolean = False) As Boolean
            If Tipo = E_TIPO_OGGETTO_DISPERSIONI.E_FINESTRA Then
                Return True
            ElseIf Not noVelux AndAlso Tipo = E_TIPO_OGGETTO_DISPERSIONI.E_VELUX Then
                Return True
            End If

        End Function
        Public Function IsLucernario() As Boolean

            If Tipo = E_TIPO_OGGETTO_DISPERSIONI.E_VELUX Then
                Return True
            End If

        End Function
        Public Function IsGeotermico() As Boolean
            If Tipo = E_TIPO_OGGETTO_DISPERSIONI.CAMPO_GEOTERMICO Then
                Return True
            End If

        End Function
        Public Function IsCentraleGenerazione() As Boolean

            If Tipo = E_TIPO_OGGETTO_DISPERSIONI.E_CENTRALE Then
                Return True
            End If

        End Function
        Public Function IsColonnina() As Boolean
            If Tipo = E_TIPO_OGGETTO_DISPERSIONI.COLONNINE Then
                Return True
            End If

        End Function

        Public Function IsCommento() As Boolean
            If Tipo = E_TIPO_OGGETTO_DISPERSIONI.CALLOUT Then
                Return True
            End If
        End Function
        Public Function IsImmagine() As Boolean
            If Tipo = E_TIPO_OGGETTO_DISPERSIONI.IMMAGINE Then
                Return True
            End If
        End Function
        Public Function IsIlluminazione() As Boolean
            If Tipo = E_TIPO_OGGETTO_DISPERSIONI.ILLUMINAZIONE Then
                Return True
            End If
        End Function

        Public Function IsAcquaPiovana() As Boolean
            If Tipo = E_TIPO_OGGETTO_DISPERSIONI.ACQUEPIOVANE Then
                Return True
            End If
        End Function

        Public Function IsOstacolo() As Boolean
            If Tipo = E_TIPO_OGGETTO_DISPERSIONI.E_OSTACOLO Then
                Return True
            End If
        End Function
        Public Function IsZonaNon() As Boolean
            If Tipo = E_TIPO_OGGETTO_DISPERSIONI.E_ZONANON Then
                Return True
            End If
        End Function

        Public Function IsPorta() As Boolean

            If Tipo = E_TIPO_OGGETTO_DISPERSIONI.E_PORTA Then
                Return True
            End If

        End Function


        Public Function IsLocale() As Boolean

            If Tipo = E_TIPO_OGGETTO_DISPERSIONI.E_LOCALE Then
                Return True
            End If

        End Function

        ''' <summary>
        ''' Tests the same value as IsGeotermico, so the two always agree.
        ''' </summary>
        Public Function IsPDCGeo() As Boolean

            If Tipo = E_TIPO_OGGETTO_DISPERSIONI.CAMPO_GEOTERMICO Then
                Return True
            End If

        End Function


        ''' <summary>
        ''' Tests the same value as IsZonaNon, so the two always agree.
        ''' </summary>
        Public Function IsLocaleNon() As Boolean

            If Tipo = E_TIPO_OGGETTO_DISPERSIONI.E_ZONANON Then
                Return True
            End If

        End Function
        Public Function IsPavimento() As Boolean

            If Tipo = E_TIPO_OGGETTO_DISPERSIONI.E_PAVIMENTOSUTERRENO OrElse Tipo = E_TIPO_OGGETTO_DISPERSIONI.E_PAVIMENTO Then
                Return True
            End If

        End Function


        Public Function IsParete() As Boolean

            If Tipo = E_TIPO_OGGETTO_DISPERSIONI.E_PARETE Then
                Return True
            Else
                Return False
            End If

        End Function
        ''' <summary>
        ''' True for either photovoltaic or thermal panels.
        ''' </summary>
        Public Function IsPannello() As Boolean
            Return IsPannelloFV() OrElse IsPannelloTH()
        End Function
        Public Function IsPannelloFV() As Boolean

            If Tipo = E_TIPO_OGGETTO_DISPERSIONI.PANNELLO_FOTOVOLTAICO Then
                Return True
            Else
                Return False
            End If

        End Function

        Public Function IsPannelloTH() As Boolean

            If Tipo = E_TIPO_OGGETTO_DISPERSIONI.PANNELLO_TERMICO Then
                Return True
            Else
                Return False
            End If

        End Function
        Public Function IsPareteVetrata() As Boolean

            If Tipo = E_TIPO_OGGETTO_DISPERSIONI.E_PARETE_VETRATA Then
                Return True
            Else
                Return False
            End If

        End Function


        Public Function IsPonte() As Boolean

            If Tipo = E_TIPO_OGGETTO_DISPERSIONI.E_PONTE_TERMICO_ORIZZONTALE OrElse Tipo = E_TIPO_OGGETTO_DISPERSIONI.E_PONTE_TERMICO_VERTICALE Then
                Return True
            End If

        End Function

        ''' <summary>
        ''' True for seven types: unused opaque openings, linear opaque unused openings, covers,
        ''' walls, doors, floors and ceilings. E_PAVIMENTOSUTERRENO is not among them, although
        ''' IsPavimento accepts it.
        ''' </summary>
        Public Function IsOpaca() As Boolean

            If Tipo = E_TIPO_OGGETTO_DISPERSIONI.E_APERTURA_OPACA_NON_USATA Then
                Return True
            ElseIf Tipo = E_TIPO_OGGETTO_DISPERSIONI.E_COPERTURA Then
                Return True
            ElseIf Tipo = E_TIPO_OGGETTO_DISPERSIONI.E_OPACA_LINEARE_APERTURA_NON_USATA Then
                Return True
            ElseIf Tipo = E_TIPO_OGGETTO_DISPERSIONI.E_PARETE Then
                Return True
            ElseIf Tipo = E_TIPO_OGGETTO_DISPERSIONI.E_PORTA Then
                Return True
            ElseIf Tipo = E_TIPO_OGGETTO_DISPERSIONI.E_PAVIMENTO Then
                Return True
            ElseIf Tipo = E_TIPO_OGGETTO_DISPERSIONI.E_SOFFITTO Then
                Return True
            End If

        End Function

        ''' <summary>
        ''' Places p1 and p2 deltaInMetri beyond the midpoints of two opposite sides of the stored
        ''' polygon, with w1 and w2 set to the offset directions used. Fewer than two polygon points
        ''' leaves all the outputs unchanged.
        ''' </summary>
        Public Sub CreaGangliUltimate(ByRef p1 As Point2D, ByRef p2 As Point2D, deltaInMetri As Single, ByRef w1 As Vector2D, ByRef w2 As Vector2D) 'Gangli della forma corrispondente al vano per la generazione della finestra
            On Error Resume Next

            If Grafica.Polig.Count <= 1 Then Exit Sub

            Dim l, dx, dy, dx2, dy2 As Single
            l = Math.Sqrt((Grafica.Punti(0).X - Grafica.Punti(1).X) ^ 2 + (Grafica.Punti(0).Y - Grafica.Punti(1).Y) ^ 2)

            ' Absolute values compare the baseline's direction with the Polig(0)–Polig(3) side
            ' regardless of sign, so only whether the two are parallel matters.
            dx = Abs((Grafica.Punti(1).X - Grafica.Punti(0).X) / l)
            dy = Abs((Grafica.Punti(1).Y - Grafica.Punti(0).Y) / l)

            l = Math.Sqrt((Grafica.Polig(0).X - Grafica.Polig(3).X) ^ 2 + (Grafica.Polig(0).Y - Grafica.Polig(3).Y) ^ 2)
            dx2 = Abs((Grafica.Polig(0).X - Grafica.Polig(3).X) / l)
            dy2 = Abs((Grafica.Polig(0).Y - Grafica.Polig(3).Y) / l)


            ' l is recomputed as the baseline length because it was just reused for the polygon
            ' side length.
            l = Math.Sqrt((Grafica.Punti(0).X - Grafica.Punti(1).X) ^ 2 + (Grafica.Punti(0).Y - Grafica.Punti(1).Y) ^ 2)

            ' When Polig(0)–Polig(3) runs parallel to the baseline, that side and
            ' Polig(1)–Polig(2) are the faces used. Their midpoints are offset along n = (dx2,
            ' dy2), the baseline direction turned +90°: p1 = v1 + n·delta and p2 = v2 − n·delta.
            If Abs(dx - dx2) < 0.0001 And Abs(dy - dy2) < 0.0001 Then

                dy2 = (Grafica.Punti(1).X - Grafica.Punti(0).X) / l
                dx2 = -(Grafica.Punti(1).Y - Grafica.Punti(0).Y) / l
                Dim v1 As New Point2D(((Grafica.Polig(0).X + Grafica.Polig(3).X) / 2), ((Grafica.Polig(0).Y + Grafica.Polig(3).Y) / 2))
                p1 = New Point2D(v1.X + dx2 * deltaInMetri, v1.Y + dy2 * deltaInMetri)
                Dim v2 As New Point2D(((Grafica.Polig(2).X + Grafica.Polig(1).X) / 2), ((Grafica.Polig(2).Y + Grafica.Polig(1).Y) / 2))
                p2 = New Point2D(v2.X - dx2 * deltaInMetri, v2.Y - dy2 * deltaInMetri)
                w1 = New Vector2D(dx2, dy2)
                w2 = New Vector2D(-dx2, -dy2)

                Dim d1 As Single = Sqrt((p1.X - p2.X) ^ 2 + (p1.Y - p2.Y) ^ 2)
                Dim deltaConOggetto As Single = Sqrt((v1.X - v2.X) ^ 2 + (v1.Y - v2.Y) ^ 2)
                ' If the offsets brought p1 and p2 closer together than the two midpoints, the
                ' points are rebuilt with v1 and v2 exchanged. Example: faces 0.3 apart with v2 on
                ' the +n side and delta 0.1 give d1 = |0.2 − 0.3| = 0.1 < 0.3, so p1 is rebuilt
                ' from v2.
                If d1 < deltaConOggetto Then
                    p1 = New Point2D(v2.X + dx2 * deltaInMetri, v2.Y + dy2 * deltaInMetri)
                    p2 = New Point2D(v1.X - dx2 * deltaInMetri, v1.Y - dy2 * deltaInMetri)
                    w1 = New Vector2D(dx2, dy2)
                    w2 = New Vector2D(-dx2, -dy2)
                End If
            Else

                ' Otherwise the midpoints of Polig(0)–Polig(1) and Polig(2)–Polig(3) are used with
                ' the same normal n. Here the correction keeps v1 and v2 but reverses the offsets
                ' and their vectors.
                dy2 = (Grafica.Punti(1).X - Grafica.Punti(0).X) / l
                dx2 = -(Grafica.Punti(1).Y - Grafica.Punti(0).Y) / l

                Dim v1 As New Point2D(((Grafica.Polig(0).X + Grafica.Polig(1).X) / 2), ((Grafica.Polig(0).Y + Grafica.Polig(1).Y) / 2))
                p1 = New Point2D(v1.X + dx2 * deltaInMetri, v1.Y + dy2 * deltaInMetri)
                Dim v2 As New Point2D(((Grafica.Polig(2).X + Grafica.Polig(3).X) / 2), ((Grafica.Polig(2).Y + Grafica.Polig(3).Y) / 2))
                p2 = New Point2D(v2.X - dx2 * deltaInMetri, v2.Y - dy2 * deltaInMetri)
                w1 = New Vector2D(dx2, dy2)
                w2 = New Vector2D(-dx2, -dy2)

                Dim d1 As Single = Sqrt((p1.X - p2.X) ^ 2 + (p1.Y - p2.Y) ^ 2)
                Dim deltaConOggetto As Single = Sqrt((v1.X - v2.X) ^ 2 + (v1.Y - v2.Y) ^ 2)
                If d1 < deltaConOggetto Then
                    p1 = New Point2D(v1.X - dx2 * deltaInMetri, v1.Y - dy2 * deltaInMetri)
                    p2 = New Point2D(v2.X + dx2 * deltaInMetri, v2.Y + dy2 * deltaInMetri)
                    w1 = New Vector2D(-dx2, -dy2)
                    w2 = New Vector2D(dx2, dy2)
                End If
            End If


        End Sub

        ''' <summary>
        ''' Offsets the point from GetBaricentroParete both ways along (Versore_Dy, -Versore_Dx),
        ''' which is the baseline direction turned −90°. Half the thickness is added to deltaInMetri
        ''' (passed by value, so the caller's copy is untouched). Example: baseline along +x,
        ''' Spessore 0.2, E_DESTRA centre (0, 0.1) and delta 0.5 give p1 = (0, -0.5), p2 = (0, 0.7),
        ''' w1 = (0, -1) and w2 = (0, 1).
        ''' </summary>
        Public Sub CreaGangli(ByRef p1 As Point2D, ByRef p2 As Point2D, deltaInMetri As Single, ByRef w1 As Vector2D, ByRef w2 As Vector2D) 'Gangli della forma corrispondente al vano per la generazione della finestra
            On Error Resume Next

            Dim v1 As Point2D = GetBaricentroParete()
            Dim dx, dy As Single
            dx = -Versore_Dx()
            dy = Versore_Dy()
            deltaInMetri += Spessore / 2
            p1 = New Point2D(v1.X + dy * deltaInMetri, v1.Y + dx * deltaInMetri)
            p2 = New Point2D(v1.X - dy * deltaInMetri, v1.Y - dx * deltaInMetri)

            w1 = New Vector2D(dy, dx)
            w2 = New Vector2D(-dy, -dx)


        End Sub
    End Class
End Namespace

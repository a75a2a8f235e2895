' Draws thermal results from the triangular mesh pLaFemMeshMuffa onto ViewportLayout1: a marker
' and label at the minimum-temperature point, isotherm segments for a chosen temperature, and the
' removal of flow-arrow entities. It also samples temperatures along a segment and shows them in a
' chart dialog. Every routine reads the nodal value Sz as the temperature, so the mesh must
' already hold solved results. ilPonte supplies the polygons, the boundary conditions and frsi.
' The marker and the isotherms share the layer pTMinima, and the arrows are found by the layer
' pFrecciaFlusso.
Imports System.Windows.Forms
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Eyeshot.Fem
Imports devDept.Geometry
Imports WW.Math
Imports WW.Math.Geometry
Imports TERMOLOG.Archivi.Globale


Partial Public Class ctrCalcolo
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Places a text label, a leader line and a point marker for the minimum temperature Tmin at
    ''' (xTmin, yTmin). The label goes at the first of eight nearby spots that falls outside every
    ''' section polygon.
    ''' </summary>
    Private Sub Calcolo_DisegnaLabelTMinima(ByVal Tmin As Double, ByVal xTmin As Double, ByVal yTmin As Double)

        Dim punTesto As New WW.Math.Point2D(xTmin + 0.1, yTmin + 0.1)
        Dim pOk As Boolean

        ' Diagonal spots are tried first (1 up-right, 2 down-right, 3 down-left, 4 up-left), then
        ' the straight ones (5 below, 6 right, 7 left, 8 above), each 0.1 away. If every spot is
        ' inside a polygon, the loop ends with the case-8 spot above the point, and that spot is
        ' used.
        For i = 1 To 8

            Select Case i
                Case 8 : punTesto = New WW.Math.Point2D(xTmin, yTmin + 0.1)
                Case 1 : punTesto = New WW.Math.Point2D(xTmin + 0.1, yTmin + 0.1)
                Case 6 : punTesto = New WW.Math.Point2D(xTmin + 0.1, yTmin)
                Case 2 : punTesto = New WW.Math.Point2D(xTmin + 0.1, yTmin - 0.1)
                Case 5 : punTesto = New WW.Math.Point2D(xTmin, yTmin - 0.1)
                Case 3 : punTesto = New WW.Math.Point2D(xTmin - 0.1, yTmin - 0.1)
                Case 7 : punTesto = New WW.Math.Point2D(xTmin - 0.1, yTmin)
                Case 4 : punTesto = New WW.Math.Point2D(xTmin - 0.1, yTmin + 0.1)
            End Select

            pOk = True

            For j = 0 To (ilPonte.Poligoni.Count - 1)
                Dim PoliTmp = ilPonte.Poligoni.Item(j).getPoligono(False, False, 4)
                ' Growing each polygon by 0.02 before the test treats a spot that lies just
                ' outside a border as inside, so the label keeps a small margin from the material
                ' edges.
                PoliTmp.Outset(0.02)
                If PoliTmp.IsInside(punTesto) Then
                    pOk = False : Exit For
                End If
            Next j

            If pOk Then
                Exit For
            End If

        Next i

        Dim ldatatext As String
        ' The same string, holding Tmin to two decimals and frsi to three, is stored as EntityData
        ' on the text, the line and the point, so each of the three entities carries the full
        ' description.
        ldatatext = String.Format("Punto a T={0}°C (frsi={1})", Tmin.ToString("N2"), ilPonte.VerificaSuperficiale.frsi.ToString("N3"))

        Dim TempText As New List(Of Entities.Entity)
        Dim lText As New devDept.Eyeshot.Entities.Text(punTesto.X, punTesto.Y, 0.1, String.Format("{0}°", Tmin.ToString("N2")), 0.03)
        lText.Billboard = True
        lText.ColorMethod = colorMethodType.byEntity
        lText.Color = Color.Black
        lText.LayerName = pTMinima
        lText.EntityData = ldatatext
        TempText.Add(lText)

        ' The leader runs from the label position back to the true minimum point, both at z 0.1,
        ' so the label stays tied to the point wherever it ends up.
        Dim lLine As New Entities.Line(punTesto.X, punTesto.Y, 0.1, xTmin, yTmin, 0.1)
        lLine.LineWeight = 1
        lLine.LineWeightMethod = colorMethodType.byEntity
        lLine.ColorMethod = colorMethodType.byEntity
        lLine.Color = Color.Black
        lLine.LayerName = pTMinima
        lLine.EntityData = ldatatext
        TempText.Add(lLine)

        Dim lPunto = New Entities.Point(xTmin, yTmin, 0.05, 10)
        lPunto.LayerName = pTMinima
        lPunto.EntityData = ldatatext
        lPunto.Color = Color.Black
        lPunto.ColorMethod = colorMethodType.byEntity
        TempText.Add(lPunto)

        If TempText.Count > 0 Then
            ' InsertRange at index 0 puts the three entities at the start of the entity list
            ' instead of appending them.
            ViewportLayout1.Entities.InsertRange(0, TempText.ToArray)
        End If

    End Sub

    ''' <summary>
    ''' Builds a profile of temperature against distance along a segment. Each key is the distance
    ''' from the segment start, and each value is a nodal temperature or one interpolated on an
    ''' element edge.
    ''' </summary>
    Private Sub Calcolo_LungoDirezione(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double)

        On Error Resume Next

        Dim valoriT As New SortedDictionary(Of Double, Double)
        Dim L As Double
        Dim Tnodo As Double

        Dim p1, p2, p3 As Node
        Dim a, b, c As WW.Math.Point2D
        Dim I01() As Double = {}
        Dim I02() As Double = {}

        ' The four coordinate arguments are overwritten here with PuntoA and PuntoB of boundary
        ' condition 1, so the values passed in by the caller have no effect.
        x1 = ilPonte.CondizioniAlContorno.Item(1).PuntoA.x
        y1 = ilPonte.CondizioniAlContorno.Item(1).PuntoA.y

        x2 = ilPonte.CondizioniAlContorno.Item(1).PuntoB.x
        y2 = ilPonte.CondizioniAlContorno.Item(1).PuntoB.y

        Dim cLinea = New WW.Math.Geometry.Segment2D(x1, y1, x2, y2)

        For Each ele As heat2 In pLaFemMeshMuffa.Elements

            p1 = pLaFemMeshMuffa.Vertices(ele.Connection(0))
            p2 = pLaFemMeshMuffa.Vertices(ele.Connection(1))
            p3 = pLaFemMeshMuffa.Vertices(ele.Connection(2))

            a = New WW.Math.Point2D(p1.X, p1.Y)
            b = New WW.Math.Point2D(p2.X, p2.Y)
            c = New WW.Math.Point2D(p3.X, p3.Y)

            ' When two vertices of a triangle lie on the segment (tolerance 0.0001), their own
            ' temperatures are recorded and the element is skipped. This avoids intersecting an
            ' edge that lies along the line.
            If cLinea.Contains(a, 0.0001) AndAlso cLinea.Contains(b, 0.0001) Then
                L = Math.Sqrt((a.X - x1) ^ 2 + (a.Y - y1) ^ 2)
                ' Keys are exact distances, so a node shared by neighbouring elements is recorded
                ' only once, and the first value found for that distance is kept.
                If Not valoriT.ContainsKey(L) Then valoriT.Add(L, p1.Sz)
                L = Math.Sqrt((b.X - x1) ^ 2 + (b.Y - y1) ^ 2)
                If Not valoriT.ContainsKey(L) Then valoriT.Add(L, p2.Sz)
                Continue For
            End If

            If cLinea.Contains(b, 0.0001) AndAlso cLinea.Contains(c, 0.0001) Then
                L = Math.Sqrt((c.X - x1) ^ 2 + (c.Y - y1) ^ 2)
                If Not valoriT.ContainsKey(L) Then valoriT.Add(L, p3.Sz)
                L = Math.Sqrt((b.X - x1) ^ 2 + (b.Y - y1) ^ 2)
                If Not valoriT.ContainsKey(L) Then valoriT.Add(L, p2.Sz)
                Continue For
            End If

            If cLinea.Contains(a, 0.0001) AndAlso cLinea.Contains(c, 0.0001) Then
                L = Math.Sqrt((a.X - x1) ^ 2 + (a.Y - y1) ^ 2)
                If Not valoriT.ContainsKey(L) Then valoriT.Add(L, p1.Sz)
                L = Math.Sqrt((c.X - x1) ^ 2 + (c.Y - y1) ^ 2)
                If Not valoriT.ContainsKey(L) Then valoriT.Add(L, p3.Sz)
                Continue For
            End If

            Dim cLinea1 = New WW.Math.Geometry.Segment2D(p1.X, p1.Y, p2.X, p2.Y)
            Dim cLinea2 = New WW.Math.Geometry.Segment2D(p3.X, p3.Y, p2.X, p2.Y)
            Dim cLinea3 = New WW.Math.Geometry.Segment2D(p1.X, p1.Y, p3.X, p3.Y)

            ' Otherwise each edge that crosses the segment adds one point. I01(0) is the parameter
            ' along the edge, so Start + I01(0)·Delta gives the crossing point.
            If WW.Math.Geometry.Segment2D.Intersects(cLinea1, cLinea) Then
                WW.Math.Geometry.Segment2D.GetIntersectionParameters(cLinea1, cLinea, I01, I02)
                Dim NuovoPunto = cLinea1.Start + I01(0) * cLinea1.GetDelta()
                L = Math.Sqrt((NuovoPunto.X - cLinea1.Start.X) ^ 2 + (NuovoPunto.Y - cLinea1.Start.Y) ^ 2)
                ' Linear interpolation along the edge. For example, with p1 at (0,0) and Sz 10, p2
                ' at (1,0) and Sz 20, and a crossing at (0.3,0): L = 0.3 and Tnodo = 10 + 0.3·10/1
                ' = 13.
                Tnodo = p1.Sz + L * (p2.Sz - p1.Sz) / cLinea1.GetLength

                ' L is reused here: it now holds the distance from the segment start (x1,y1),
                ' which becomes the profile key.
                L = Math.Sqrt((NuovoPunto.X - x1) ^ 2 + (NuovoPunto.Y - y1) ^ 2)
                If Not valoriT.ContainsKey(L) Then valoriT.Add(L, Tnodo)
            End If

            If WW.Math.Geometry.Segment2D.Intersects(cLinea2, cLinea) Then
                WW.Math.Geometry.Segment2D.GetIntersectionParameters(cLinea2, cLinea, I01, I02)
                Dim NuovoPunto = cLinea2.Start + I01(0) * cLinea2.GetDelta()
                L = Math.Sqrt((NuovoPunto.X - cLinea2.Start.X) ^ 2 + (NuovoPunto.Y - cLinea2.Start.Y) ^ 2)
                Tnodo = p3.Sz + L * (p2.Sz - p3.Sz) / cLinea2.GetLength

                L = Math.Sqrt((NuovoPunto.X - x1) ^ 2 + (NuovoPunto.Y - y1) ^ 2)
                If Not valoriT.ContainsKey(L) Then valoriT.Add(L, Tnodo)
            End If

            If WW.Math.Geometry.Segment2D.Intersects(cLinea3, cLinea) Then
                WW.Math.Geometry.Segment2D.GetIntersectionParameters(cLinea3, cLinea, I01, I02)
                Dim NuovoPunto = cLinea3.Start + I01(0) * cLinea3.GetDelta()
                L = Math.Sqrt((NuovoPunto.X - cLinea3.Start.X) ^ 2 + (NuovoPunto.Y - cLinea3.Start.Y) ^ 2)
                Tnodo = p1.Sz + L * (p3.Sz - p1.Sz) / cLinea3.GetLength

                L = Math.Sqrt((NuovoPunto.X - x1) ^ 2 + (NuovoPunto.Y - y1) ^ 2)
                If Not valoriT.ContainsKey(L) Then valoriT.Add(L, Tnodo)
            End If

        Next ele

        ' The SortedDictionary hands the chart points in ascending distance order. ShowDialog
        ' blocks until the chart is closed.
        Dim lGrafico = New frmGrafico
        lGrafico.listaEntita = valoriT
        lGrafico.ShowDialog()

    End Sub

    ''' <summary>
    ''' Draws the isotherm at temperature T as one straight piece per triangle. The piece joins the
    ''' points where T is crossed on two of the triangle's edges.
    ''' </summary>
    Private Sub Calcolo_Isoterma(ByVal T As Double, ByVal colore As Color, ByVal Testo As String)

        ' With On Error Resume Next, a failing statement is skipped and the loop goes on with the
        ' next statement.
        On Error Resume Next

        Dim IsoTerma As New List(Of Entities.Entity)
        Dim pOkP1 As Boolean, pOkP2 As Boolean
        Dim Pinterno1 As devDept.Geometry.Point2D = Nothing, Pinterno2 As devDept.Geometry.Point2D = Nothing, linP1 As Double, L As Double
        Dim lVet As devDept.Geometry.Vector2D, DeltaT As Double
        Dim p1, p2, p3 As Node
        Dim c1, c2, c3 As Double

        For Each ele As heat2 In pLaFemMeshMuffa.Elements

            p1 = pLaFemMeshMuffa.Vertices(ele.Connection(0))
            p2 = pLaFemMeshMuffa.Vertices(ele.Connection(1))
            p3 = pLaFemMeshMuffa.Vertices(ele.Connection(2))

            pOkP1 = False : pOkP2 = False
            ' Each product is zero or negative when T lies between the temperatures at the two
            ' ends of that edge, or equals one of them. That means the isotherm meets the edge.
            c1 = (p1.Sz - T) * (p2.Sz - T)
            c2 = (p2.Sz - T) * (p3.Sz - T)
            c3 = (p1.Sz - T) * (p3.Sz - T)

            If c1 <= 0 Then
                pOkP1 = True
                DeltaT = p2.Sz - p1.Sz
                If Math.Abs(DeltaT) > (0.0001) Then
                    ' Distance from p1 is the edge length times the fraction of the temperature
                    ' change. For example, with p1 (0,0) at 10, p2 (2,0) at 20 and T=15:
                    ' DeltaT=10, linP1 = 2·0.5 = 1, so Pinterno1 = (1,0).
                    linP1 = Math.Sqrt((p1.X - p2.X) ^ 2 + (p1.Y - p2.Y) ^ 2) * Math.Abs((p1.Sz - T) / DeltaT)
                End If
                lVet = New devDept.Geometry.Vector2D(p2.X - p1.X, p2.Y - p1.Y)
                lVet.Normalize()
                lVet *= linP1
                Pinterno1 = New devDept.Geometry.Point2D(p1.X + lVet.X, p1.Y + lVet.Y)
            End If

            If c2 <= 0 Then
                DeltaT = p2.Sz - p3.Sz
                If Math.Abs(DeltaT) > (0.0001) Then
                    linP1 = Math.Sqrt((p3.X - p2.X) ^ 2 + (p3.Y - p2.Y) ^ 2) * Math.Abs((p2.Sz - T) / DeltaT)
                End If
                lVet = New devDept.Geometry.Vector2D(p3.X - p2.X, p3.Y - p2.Y)
                lVet.Normalize()
                lVet *= linP1
                ' The first crossing found fills Pinterno1 and the second fills Pinterno2. A
                ' second point within 0.0001 of the first, as when T equals p2.Sz and both edges
                ' meet at p2, is rejected so the third edge can supply a distinct point.
                If pOkP1 Then
                    pOkP2 = True
                    Pinterno2 = New devDept.Geometry.Point2D(p2.X + lVet.X, p2.Y + lVet.Y)
                    If Math.Abs(Pinterno1.X - Pinterno2.X) < 0.0001 AndAlso Math.Abs(Pinterno1.Y - Pinterno2.Y) < 0.0001 Then
                        pOkP2 = False
                    End If
                Else
                    pOkP1 = True
                    Pinterno1 = New devDept.Geometry.Point2D(p2.X + lVet.X, p2.Y + lVet.Y)
                End If
            End If

            ' The third edge, measured from p3 toward p1, is used only while no second point
            ' exists yet. A triangle therefore yields at most one segment.
            If c3 <= 0 And Not pOkP2 Then
                DeltaT = p3.Sz - p1.Sz
                If Math.Abs(DeltaT) > (0.0001) Then
                    linP1 = Math.Sqrt((p3.X - p1.X) ^ 2 + (p3.Y - p1.Y) ^ 2) * Math.Abs((p3.Sz - T) / DeltaT)
                End If
                lVet = New devDept.Geometry.Vector2D(p1.X - p3.X, p1.Y - p3.Y)
                lVet.Normalize()
                lVet *= linP1
                If pOkP1 Then
                    pOkP2 = True
                    Pinterno2 = New devDept.Geometry.Point2D(p3.X + lVet.X, p3.Y + lVet.Y)
                Else
                    pOkP1 = True
                    Pinterno1 = New devDept.Geometry.Point2D(p3.X + lVet.X, p3.Y + lVet.Y)
                End If
            End If

            If pOkP1 AndAlso pOkP2 Then
                ' The segments are drawn at z 0.2, above the minimum-temperature label entities at
                ' 0.1, with weight 3 and the caller's colour and text.
                Dim lLine As New Entities.Line(Pinterno1.X, Pinterno1.Y, 0.2, Pinterno2.X, Pinterno2.Y, 0.2)
                lLine.LineWeight = 3
                lLine.LineWeightMethod = colorMethodType.byEntity
                lLine.ColorMethod = colorMethodType.byEntity
                lLine.Color = colore
                lLine.EntityData = Testo
                lLine.LayerName = pTMinima
                IsoTerma.Add(lLine)
            End If

        Next ele

        If (IsoTerma.Count > 0) Then
            ' AddRange appends the isotherm segments at the end of the entity list.
            ViewportLayout1.Entities.AddRange(IsoTerma.ToArray)
        End If

    End Sub

    ''' <summary>
    ''' Removes every entity whose layer is pFrecciaFlusso from the viewport.
    ''' </summary>
    Private Sub Calcolo_EliminaFreccie()
        On Error Resume Next
        Dim listaE As New List(Of Entities.Entity)
        Dim i As Integer
        ' Matches are only gathered during the first pass. Removing them inside this index loop
        ' would shift later entities down and skip some.
        For i = 0 To (ViewportLayout1.Entities.Count - 1)
            If ViewportLayout1.Entities(i).LayerName = pFrecciaFlusso Then
                listaE.Add(ViewportLayout1.Entities(i))
            End If
        Next
        For i = 0 To (listaE.Count - 1)
            ViewportLayout1.Entities.Remove(listaE(i))
        Next


    End Sub

End Class

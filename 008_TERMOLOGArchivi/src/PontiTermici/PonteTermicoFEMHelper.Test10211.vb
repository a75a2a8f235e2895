' Reflects thermal-bridge models across a line, and builds new sample models from fixed geometry.
' The reflection routine moves every point of a PonteTermicoFEM to its mirror image across a line
' given by two points. The builder functions each create a fresh PonteTermicoFEM. They fill
' Poligoni with rectilinear layers that have a material name and a conductivity Lambda, and add
' CondizioniAlContorno edges that have a temperature, an RSuperficiale value and an interior or
' exterior Posizione. They then set AreaMaxMesh, and some also add SegmentiDiMisura with a
' LineaDiCalcolo polyline or named Sonde. The builders share no state and none of them calls the
' reflection routine, so they can be called in any order and any returned model can be reflected
' afterwards.
Imports devDept.Eyeshot.Translators
Imports WW.Math.Geometry
Imports WW.Math

Namespace PontiTermici
Partial Public Class PonteTermicoFEMHelper


    ''' <summary>
    ''' Reflects the model in place across the line through (x1, y1) and (x2, y2): each point
    ''' handled is moved to 2·P − Q, where Q is the point and P is its closest point on the line.
    ''' With soloselezione True, only items whose Selezionato is True move, and the rest keep their
    ''' coordinates. Coordinates are written back into the existing point objects, so a point object
    ''' reachable from two of the visited collections would be reflected twice and end where it
    ''' started.
    ''' </summary>
    Public Shared Sub SpecchiaPonteGenerico(ByRef ponte As PonteTermicoFEM, ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double, Optional soloselezione As Boolean = False)
        ' With On Error Resume Next, a failing statement is skipped and execution carries on, so
        ' no error reaches the caller, and an error can leave one coordinate of a point reflected
        ' and the other not.
        On Error Resume Next

        ' The line is built from its start (x1, y1) and the direction (x2 − x1, y2 − y1) rather
        ' than from the second point itself.
        Dim l As New Line2D(x1, y1, x2 - x1, y2 - y1)
        Dim p As Point2D
        Dim v As Vector2D


        'Poligoni
        For Each poli As PonteTermicoFEM_Poligono In ponte.Poligoni
            ' A polygon is selected as a whole, so all its vertices move together; a reflection
            ' also reverses the direction in which the vertices wind around the polygon.
            If soloselezione AndAlso poli.Selezionato = False Then Continue For
            For Each pp As PonteTermicoFEM_Punto In poli.Punti

                ' Example with the line from (0, 0) to (1, 0): the point (2, 3) gives p = (2, 0)
                ' and v = (0, −3), so it moves to (2, −3); a point already on the line gets v =
                ' (0, 0) and stays where it is.
                p = l.GetClosestPoint(New Point2D(pp.x, pp.y))

                'Vettore tra punto e punto proiettato
                v = New Vector2D(p.X - pp.x, p.Y - pp.y)

                ' p + v equals twice the foot minus the old point, which is the mirror image; p
                ' and v are both computed from the old coordinates before either coordinate is
                ' overwritten.
                pp.x = p.X + v.X
                pp.y = p.Y + v.Y

            Next
        Next

        'Condizioni al contorno
        For Each cc As PonteTermicoFEM_CondizioneAlContorno In ponte.CondizioniAlContorno
            If soloselezione AndAlso cc.Selezionato = False Then Continue For

            ' Only the two end points of a boundary condition are reflected; its temperature,
            ' RSuperficiale and Posizione are left as they are.
            p = l.GetClosestPoint(New Point2D(cc.PuntoA.x, cc.PuntoA.y))
            v = New Vector2D(p.X - cc.PuntoA.x, p.Y - cc.PuntoA.y)
            cc.PuntoA.x = p.X + v.X
            cc.PuntoA.y = p.Y + v.Y

            p = l.GetClosestPoint(New Point2D(cc.PuntoB.x, cc.PuntoB.y))
            v = New Vector2D(p.X - cc.PuntoB.x, p.Y - cc.PuntoB.y)
            cc.PuntoB.x = p.X + v.X
            cc.PuntoB.y = p.Y + v.Y

        Next

        'SegmentiDiMisura
        For Each SegmentoDiMisura As PonteTermicoFEM_SegmentoDiMisura In ponte.SegmentiDiMisura
            If soloselezione AndAlso SegmentoDiMisura.Selezionato = False Then Continue For

            p = l.GetClosestPoint(New Point2D(SegmentoDiMisura.PuntoA.x, SegmentoDiMisura.PuntoA.y))
            v = New Vector2D(p.X - SegmentoDiMisura.PuntoA.x, p.Y - SegmentoDiMisura.PuntoA.y)
            SegmentoDiMisura.PuntoA.x = p.X + v.X
            SegmentoDiMisura.PuntoA.y = p.Y + v.Y

            p = l.GetClosestPoint(New Point2D(SegmentoDiMisura.PuntoB.x, SegmentoDiMisura.PuntoB.y))
            v = New Vector2D(p.X - SegmentoDiMisura.PuntoB.x, p.Y - SegmentoDiMisura.PuntoB.y)
            SegmentoDiMisura.PuntoB.x = p.X + v.X
            SegmentoDiMisura.PuntoB.y = p.Y + v.Y

            'LineaDiCalcolo
            For Each lpc As PonteTermicoFEM_Punto In SegmentoDiMisura.LineaDiCalcolo.Punti
                ' The calculation polyline follows its measuring segment: its points move whenever
                ' the segment passes the selection test, with no check of their own.
                p = l.GetClosestPoint(New Point2D(lpc.x, lpc.y))
                v = New Vector2D(p.X - lpc.x, p.Y - lpc.y)

                lpc.x = p.X + v.X
                lpc.y = p.Y + v.Y
            Next

        Next

        'LineeCostruzione
        For Each LineaCostruzione As PonteTermicoFEM_LineaCostruzione In ponte.LineeCostruzione
            If soloselezione AndAlso LineaCostruzione.Selezionato = False Then Continue For

            ' Construction lines, Quote and callouts each carry three points, PuntoA, PuntoB and
            ' PuntoC, and all three are reflected with the same step.
            p = l.GetClosestPoint(New Point2D(LineaCostruzione.PuntoA.x, LineaCostruzione.PuntoA.y))
            v = New Vector2D(p.X - LineaCostruzione.PuntoA.x, p.Y - LineaCostruzione.PuntoA.y)
            LineaCostruzione.PuntoA.x = p.X + v.X
            LineaCostruzione.PuntoA.y = p.Y + v.Y

            p = l.GetClosestPoint(New Point2D(LineaCostruzione.PuntoB.x, LineaCostruzione.PuntoB.y))
            v = New Vector2D(p.X - LineaCostruzione.PuntoB.x, p.Y - LineaCostruzione.PuntoB.y)
            LineaCostruzione.PuntoB.x = p.X + v.X
            LineaCostruzione.PuntoB.y = p.Y + v.Y

            p = l.GetClosestPoint(New Point2D(LineaCostruzione.PuntoC.x, LineaCostruzione.PuntoC.y))
            v = New Vector2D(p.X - LineaCostruzione.PuntoC.x, p.Y - LineaCostruzione.PuntoC.y)
            LineaCostruzione.PuntoC.x = p.X + v.X
            LineaCostruzione.PuntoC.y = p.Y + v.Y

        Next

        'Quote
        For Each quota As PonteTermicoFEM_Quota In ponte.Quote
            If soloselezione AndAlso quota.Selezionato = False Then Continue For

            p = l.GetClosestPoint(New Point2D(quota.PuntoA.x, quota.PuntoA.y))
            v = New Vector2D(p.X - quota.PuntoA.x, p.Y - quota.PuntoA.y)
            quota.PuntoA.x = p.X + v.X
            quota.PuntoA.y = p.Y + v.Y

            p = l.GetClosestPoint(New Point2D(quota.PuntoB.x, quota.PuntoB.y))
            v = New Vector2D(p.X - quota.PuntoB.x, p.Y - quota.PuntoB.y)
            quota.PuntoB.x = p.X + v.X
            quota.PuntoB.y = p.Y + v.Y

            p = l.GetClosestPoint(New Point2D(quota.PuntoC.x, quota.PuntoC.y))
            v = New Vector2D(p.X - quota.PuntoC.x, p.Y - quota.PuntoC.y)
            quota.PuntoC.x = p.X + v.X
            quota.PuntoC.y = p.Y + v.Y

        Next

        'Callout
        For Each callout As PonteTermicoFEM_CallOut In ponte.Callout
            If soloselezione AndAlso callout.Selezionato = False Then Continue For

            p = l.GetClosestPoint(New Point2D(callout.PuntoA.x, callout.PuntoA.y))
            v = New Vector2D(p.X - callout.PuntoA.x, p.Y - callout.PuntoA.y)
            callout.PuntoA.x = p.X + v.X
            callout.PuntoA.y = p.Y + v.Y

            p = l.GetClosestPoint(New Point2D(callout.PuntoB.x, callout.PuntoB.y))
            v = New Vector2D(p.X - callout.PuntoB.x, p.Y - callout.PuntoB.y)
            callout.PuntoB.x = p.X + v.X
            callout.PuntoB.y = p.Y + v.Y

            p = l.GetClosestPoint(New Point2D(callout.PuntoC.x, callout.PuntoC.y))
            v = New Vector2D(p.X - callout.PuntoC.x, p.Y - callout.PuntoC.y)
            callout.PuntoC.x = p.X + v.X
            callout.PuntoC.y = p.Y + v.Y
        Next

        'Sonde
        For Each s As PonteTermicoFEM_Punto In ponte.Sonde
            ' Each probe is a point in its own right, so each is selected by its own Selezionato.
            If soloselezione AndAlso s.Selezionato = False Then Continue For

            p = l.GetClosestPoint(New Point2D(s.x, s.y))
            v = New Vector2D(p.X - s.x, p.Y - s.y)
            s.x = p.X + v.X
            s.y = p.Y + v.Y

        Next

    End Sub


    ''' <summary>
    ''' Builds a strip from x 0 to 2 made of two layers: the lower one spans y 0 to 0.2 with Lambda
    ''' 0.1, and the upper one spans y 0.2 to 0.4 with Lambda 230. The bottom edge gets the exterior
    ''' condition at temperature 0 and the top edge gets the interior condition at 20, each covering
    ''' the full width.
    ''' </summary>
    Public Shared Function Test10211_Semplice() As PonteTermicoFEM

        Dim ponte As New PonteTermicoFEM

        '******************
        '***POLIGONI******
        '******************
        Dim poli As New PonteTermicoFEM_Poligono
        poli.Nome = "Strato"
        poli.Materiale.Nome = "ABEDC"
        poli.Punti.Add(New PonteTermicoFEM_Punto(0, 0))
        poli.Punti.Add(New PonteTermicoFEM_Punto(2, 0))
        poli.Punti.Add(New PonteTermicoFEM_Punto(2, 0.2))
        poli.Punti.Add(New PonteTermicoFEM_Punto(0, 0.2))
        poli.Materiale.Lambda = 0.1
        ponte.Poligoni.Add(poli)


        poli = New PonteTermicoFEM_Poligono
        poli.Nome = "Strato"
        poli.Materiale.Nome = "CDGF"
        ' The first two vertices repeat the top corners of the lower layer, so the two polygons
        ' meet along y = 0.2.
        poli.Punti.Add(New PonteTermicoFEM_Punto(0, 0.2))
        poli.Punti.Add(New PonteTermicoFEM_Punto(2, 0.2))
        poli.Punti.Add(New PonteTermicoFEM_Punto(2, 0.4))
        poli.Punti.Add(New PonteTermicoFEM_Punto(0, 0.4))

        poli.Materiale.Lambda = 230
        ponte.Poligoni.Add(poli)


        '*********************
        '***CONDIZIONE***
        '*********************

        Dim cac As New PonteTermicoFEM_CondizioneAlContorno

        cac.PuntoA = New PonteTermicoFEM_Punto(0, 0)
        cac.PuntoB = New PonteTermicoFEM_Punto(2, 0)
        cac.Temperatura = 0
        ' RSuperficiale receives the reciprocal of 0.06, about 16.67, while the interior edge
        ' below receives 1/0.11, about 9.09.
        cac.RSuperficiale = 1 / 0.06

        cac.Posizione = E_POSIZIONE.Esterno

        ponte.CondizioniAlContorno.Add(cac)

        '*********************
        '***CONDIZIONE***
        '*********************

        cac = New PonteTermicoFEM_CondizioneAlContorno

        cac.PuntoA = New PonteTermicoFEM_Punto(0, 0.4)
        cac.PuntoB = New PonteTermicoFEM_Punto(2, 0.4)
        cac.Temperatura = 20
        cac.RSuperficiale = 1 / 0.11

        cac.Posizione = E_POSIZIONE.Interno

        ponte.CondizioniAlContorno.Add(cac)

        ' AreaMaxMesh is 0.01 here, a hundred times the 0.0001 used by the other builders.
        ponte.AreaMaxMesh = 0.01

        Return ponte

    End Function

    ''' <summary>
    ''' Builds a model whose coordinates are written as figures multiplied by s, so 47.5 becomes
    ''' 0.0475 and 500 becomes 0.5. It has top layers 0.5 wide, an eight-vertex frame with Lambda
    ''' 230 along the left side and the bottom, Lambda 0.029 layers inside and beside the frame,
    ''' boundary conditions on the top and bottom edges, and nine named probes.
    ''' </summary>
    Public Shared Function Test10211() As PonteTermicoFEM

        Dim ponte As New PonteTermicoFEM

        Dim s As Double = 0.001 'In metri
        Dim ang As Double = 0.35

        '******************
        '***POLIGONI******
        '******************

        'Polies
        Dim poli As New PonteTermicoFEM_Poligono
        poli.Nome = "Strato"
        poli.Materiale.Nome = "CDGF - materiale 1"
        poli.Punti.Add(New PonteTermicoFEM_Punto(0 * s, 47.5 * s))
        poli.Punti.Add(New PonteTermicoFEM_Punto(15 * s, 47.5 * s))
        poli.Punti.Add(New PonteTermicoFEM_Punto(15 * s, 41.5 * s))
        poli.Punti.Add(New PonteTermicoFEM_Punto(0 * s, 41.5 * s))

        poli.Materiale.Lambda = 1.15
        ponte.Poligoni.Add(poli)


        poli = New PonteTermicoFEM_Poligono
        poli.Nome = "Strato"
        poli.Materiale.Nome = "ABEDC - materiale 1"
        ' Continues the top-left layer from x 0.015 to 0.5 with the same Lambda 1.15; the two
        ' layers touch along x = 0.015.
        poli.Punti.Add(New PonteTermicoFEM_Punto(15 * s, 47.5 * s))
        poli.Punti.Add(New PonteTermicoFEM_Punto(500 * s, 47.5 * s))
        poli.Punti.Add(New PonteTermicoFEM_Punto(500 * s, 41.5 * s))
        poli.Punti.Add(New PonteTermicoFEM_Punto(15 * s, 41.5 * s))
        ' Punti(2) and Punti(3) are the third and fourth vertices, (0.5, 0.0415) and (0.015,
        ' 0.0415), so this call has to come after the four Add calls; it names the bottom edge,
        ' which borders the band beneath.
        poli.SpezzaLato(poli.Punti(2).x, poli.Punti(2).y, poli.Punti(3).x, poli.Punti(3).y, 1000)
        poli.Materiale.Lambda = 1.15
        ponte.Poligoni.Add(poli)

        poli = New PonteTermicoFEM_Poligono
        poli.Nome = "Strato"
        poli.Materiale.Nome = "CDGF - materiale 2"
        ' Sits below the top-left layer, from x 0 to 0.015 and y 0.0365 to 0.0415, with Lambda
        ' 0.12.
        poli.Punti.Add(New PonteTermicoFEM_Punto(0 * s, 41.5 * s))
        poli.Punti.Add(New PonteTermicoFEM_Punto(15 * s, 41.5 * s))
        poli.Punti.Add(New PonteTermicoFEM_Punto(15 * s, 36.5 * s))
        poli.Punti.Add(New PonteTermicoFEM_Punto(0 * s, 36.5 * s))

        poli.Materiale.Lambda = 0.12
        ponte.Poligoni.Add(poli)

        ' The eight vertices are kept in named variables so that the SpezzaLato calls and the
        ' first two probes can reuse them. Taken in order, they trace a frame 0.0015 thick: a lip
        ' from (0, 0.0365) to (0.015, 0.0365), down to 0.035, back to x 0.0015, down to y 0.0015,
        ' right to x 0.5, down to 0, and back to the origin.
        Dim FGJKMIH_FGKMJ_A As New PonteTermicoFEM_Punto(0 * s, 36.5 * s)
        Dim FGJKMIH_FGKMJ_B As New PonteTermicoFEM_Punto(15 * s, 36.5 * s)
        Dim FGJKMIH_FGKMJ_C As New PonteTermicoFEM_Punto(15 * s, 35 * s)
        Dim FGJKMIH_FGKMJ_D As New PonteTermicoFEM_Punto(1.5 * s, 35 * s)
        Dim FGJKMIH_FGKMJ_E As New PonteTermicoFEM_Punto(1.5 * s, 1.5 * s)
        Dim FGJKMIH_FGKMJ_F As New PonteTermicoFEM_Punto(500 * s, 1.5 * s)
        Dim FGJKMIH_FGKMJ_G As New PonteTermicoFEM_Punto(500 * s, 0 * s)
        Dim FGJKMIH_FGKMJ_H As New PonteTermicoFEM_Punto(0 * s, 0 * s)

        poli = New PonteTermicoFEM_Poligono
        poli.Nome = "Strato"
        poli.Materiale.Nome = "FGJKMIH - materiale 4"
        poli.Punti.Add(FGJKMIH_FGKMJ_A)
        poli.Punti.Add(FGJKMIH_FGKMJ_B)
        poli.Punti.Add(FGJKMIH_FGKMJ_C)
        poli.Punti.Add(FGJKMIH_FGKMJ_D)
        poli.Punti.Add(FGJKMIH_FGKMJ_E)
        poli.Punti.Add(FGJKMIH_FGKMJ_F)
        poli.Punti.Add(FGJKMIH_FGKMJ_G)
        poli.Punti.Add(FGJKMIH_FGKMJ_H)
        poli.Materiale.Lambda = 230
        ' Edges are passed by their end points: A–B, B–C, D–C (given from D, against the vertex
        ' order), D–E and E–F; the edges F–G, G–H and H–A get no call.
        poli.SpezzaLato(FGJKMIH_FGKMJ_A.x, FGJKMIH_FGKMJ_A.y, FGJKMIH_FGKMJ_B.x, FGJKMIH_FGKMJ_B.y, 300)
        poli.SpezzaLato(FGJKMIH_FGKMJ_B.x, FGJKMIH_FGKMJ_B.y, FGJKMIH_FGKMJ_C.x, FGJKMIH_FGKMJ_C.y, 50)
        poli.SpezzaLato(FGJKMIH_FGKMJ_D.x, FGJKMIH_FGKMJ_D.y, FGJKMIH_FGKMJ_C.x, FGJKMIH_FGKMJ_C.y, 500)
        poli.SpezzaLato(FGJKMIH_FGKMJ_D.x, FGJKMIH_FGKMJ_D.y, FGJKMIH_FGKMJ_E.x, FGJKMIH_FGKMJ_E.y, 1000)
        poli.SpezzaLato(FGJKMIH_FGKMJ_E.x, FGJKMIH_FGKMJ_E.y, FGJKMIH_FGKMJ_F.x, FGJKMIH_FGKMJ_F.y, 4000)
        ponte.Poligoni.Add(poli)


        poli = New PonteTermicoFEM_Poligono
        poli.Nome = "Strato"
        poli.Materiale.Nome = "G?M?KJ - materiale 3 lato destro"
        ' The shape is a rectangle from x 0.015 to 0.5 and y 0.0015 to 0.0365, yet it has five
        ' vertices. The last one, (0.015, 0.035), lies on its left edge at the height of frame
        ' vertex C and of the next layer's corner, so the neighbouring pieces share that point.
        poli.Punti.Add(New PonteTermicoFEM_Punto(15 * s, 36.5 * s))
        poli.Punti.Add(New PonteTermicoFEM_Punto(500 * s, 36.5 * s))
        poli.Punti.Add(New PonteTermicoFEM_Punto(500 * s, 1.5 * s))
        poli.Punti.Add(New PonteTermicoFEM_Punto(15 * s, 1.5 * s))
        poli.Punti.Add(New PonteTermicoFEM_Punto(15 * s, 35 * s))
        poli.Materiale.Lambda = 0.029
        ponte.Poligoni.Add(poli)

        poli = New PonteTermicoFEM_Poligono
        poli.Nome = "Strato"
        poli.Materiale.Nome = "G?M?KJ - materiale 3 lato sinistro"
        ' Fills the inside of the frame, from x 0.0015 to 0.015 and y 0.0015 to 0.035, with the
        ' same Lambda 0.029 as its right-hand neighbour.
        poli.Punti.Add(New PonteTermicoFEM_Punto(1.5 * s, 35 * s))
        poli.Punti.Add(New PonteTermicoFEM_Punto(15 * s, 35 * s))
        poli.Punti.Add(New PonteTermicoFEM_Punto(15 * s, 1.5 * s))
        poli.Punti.Add(New PonteTermicoFEM_Punto(1.5 * s, 1.5 * s))

        poli.Materiale.Lambda = 0.029
        ponte.Poligoni.Add(poli)


        poli = New PonteTermicoFEM_Poligono
        poli.Nome = "Strato - materiale 3"
        poli.Materiale.Nome = "DE?G"
        ' This band, from x 0.015 to 0.5 and y 0.0365 to 0.0415, closes the gap between the top
        ' layers and the right-hand layer, whose top edge is at 0.0365.
        poli.Punti.Add(New PonteTermicoFEM_Punto(15 * s, 41.5 * s))
        poli.Punti.Add(New PonteTermicoFEM_Punto(500 * s, 41.5 * s))
        poli.Punti.Add(New PonteTermicoFEM_Punto(500 * s, 36.5 * s))
        poli.Punti.Add(New PonteTermicoFEM_Punto(15 * s, 36.5 * s))
        poli.Materiale.Lambda = 0.029
        ponte.Poligoni.Add(poli)


        '*********************
        '***CONDIZIONE***
        '*********************
        Dim cac As New PonteTermicoFEM_CondizioneAlContorno

        ' Here the exterior condition lies on the top edge y = 0.0475 and the interior one on the
        ' bottom edge y = 0, the reverse of Test10211_Semplice; both span x 0 to 0.5.
        cac.PuntoA = New PonteTermicoFEM_Punto(0, 47.5 * s)
        cac.PuntoB = New PonteTermicoFEM_Punto(500 * s, 47.5 * s)
        cac.Temperatura = 0
        cac.RSuperficiale = 1 / 0.06
        cac.Posizione = E_POSIZIONE.Esterno

        ponte.CondizioniAlContorno.Add(cac)

        '*********************
        '***CONDIZIONE***
        '*********************

        cac = New PonteTermicoFEM_CondizioneAlContorno

        cac.PuntoA = New PonteTermicoFEM_Punto(0 * s, 0)
        cac.PuntoB = New PonteTermicoFEM_Punto(500 * s, 0)
        cac.Temperatura = 20
        cac.RSuperficiale = 1 / 0.11

        cac.Posizione = E_POSIZIONE.Interno

        ponte.CondizioniAlContorno.Add(cac)

        ponte.AreaMaxMesh = 0.0001
        ' The first two probes are built by Clone from frame vertices H and A, so they sit at (0,
        ' 0) and (0, 0.0365).
        ponte.Sonde.Add(FGJKMIH_FGKMJ_H.Clone)
        ponte.Sonde.Add(FGJKMIH_FGKMJ_A.Clone)
        ponte.Sonde.Add(New PonteTermicoFEM_Punto(0 * s, 47.5 * s))
        ponte.Sonde.Add(New PonteTermicoFEM_Punto(0 * s, 41.5 * s))
        ponte.Sonde.Add(New PonteTermicoFEM_Punto(15 * s, 41.5 * s))
        ponte.Sonde.Add(New PonteTermicoFEM_Punto(15 * s, 36.5 * s))
        ponte.Sonde.Add(New PonteTermicoFEM_Punto(500 * s, 47.5 * s))
        ponte.Sonde.Add(New PonteTermicoFEM_Punto(500 * s, 41.5 * s))
        ponte.Sonde.Add(New PonteTermicoFEM_Punto(500 * s, 0))

        ' Names are set by list index, so they depend on the order of the Add calls above: index 0
        ' at (0, 0) is PH and index 8 at (0.5, 0) is PI. Inserting or reordering a probe shifts
        ' every later name.
        ponte.Sonde(0).nome = "PH"
        ponte.Sonde(1).nome = "PF"
        ponte.Sonde(2).nome = "PA"
        ponte.Sonde(3).nome = "PC"
        ponte.Sonde(4).nome = "PD"
        ponte.Sonde(5).nome = "PG"
        ponte.Sonde(6).nome = "PB"
        ponte.Sonde(7).nome = "PE"
        ponte.Sonde(8).nome = "PI"

        Return ponte

    End Function

    ''' <summary>
    ''' Builds a wall 2.3 wide and 0.3 thick. It has two bands, x 0 to 1 and x 1.3 to 2.3, each made
    ''' of a 0.2 layer with Lambda 0.82 under a 0.1 layer with Lambda 0.04. Between the bands is a
    ''' block 0.3 wide with Lambda 2 that spans the full thickness. The interior condition at 20
    ''' runs along y = 0 and the exterior one at 0 runs along y = 0.3.
    ''' </summary>
    Public Shared Function Pilastro_MuraturaIsolata() As PonteTermicoFEM

        Dim ponte As New PonteTermicoFEM

        '******************
        '***POLIGONI******
        '******************

        'Muratura sx

        Dim poli As New PonteTermicoFEM_Poligono
        poli.Nome = "Strato"
        poli.Materiale.Nome = "Malta"
        poli.Punti.Add(New PonteTermicoFEM_Punto(0, 0, 0))
        poli.Punti.Add(New PonteTermicoFEM_Punto(1, 0, 0))
        poli.Punti.Add(New PonteTermicoFEM_Punto(1, 0.2, 0))
        poli.Punti.Add(New PonteTermicoFEM_Punto(0, 0.2, 0))
        poli.Materiale.Lambda = 0.82
        ponte.Poligoni.Add(poli)


        'isolante sx
        poli = New PonteTermicoFEM_Poligono
        poli.Nome = "Strato"
        poli.Materiale.Nome = "isolante"
        poli.Punti.Add(New PonteTermicoFEM_Punto(0, 0.2, 0))
        poli.Punti.Add(New PonteTermicoFEM_Punto(1, 0.2, 0))
        poli.Punti.Add(New PonteTermicoFEM_Punto(1, 0.3, 0))
        poli.Punti.Add(New PonteTermicoFEM_Punto(0, 0.3, 0))
        poli.Materiale.Lambda = 0.04
        ponte.Poligoni.Add(poli)


        ' pilastro in cls armato
        poli = New PonteTermicoFEM_Poligono
        poli.Nome = "Strato"
        poli.Materiale.Nome = "pilastro"
        ' The block's sides at x = 1 and x = 1.3 repeat the end vertices of the bands on either
        ' side, so the pieces meet along shared edges.
        poli.Punti.Add(New PonteTermicoFEM_Punto(1, 0, 0))
        poli.Punti.Add(New PonteTermicoFEM_Punto(1.3, 0, 0))
        poli.Punti.Add(New PonteTermicoFEM_Punto(1.3, 0.3, 0))
        poli.Punti.Add(New PonteTermicoFEM_Punto(1, 0.3, 0))
        poli.Materiale.Lambda = 2
        ponte.Poligoni.Add(poli)

        'muratura dx
        poli = New PonteTermicoFEM_Poligono
        poli.Nome = "Strato"
        poli.Materiale.Nome = "Malta"
        poli.Punti.Add(New PonteTermicoFEM_Punto(1.3, 0, 0))
        poli.Punti.Add(New PonteTermicoFEM_Punto(2.3, 0, 0))
        poli.Punti.Add(New PonteTermicoFEM_Punto(2.3, 0.2, 0))
        poli.Punti.Add(New PonteTermicoFEM_Punto(1.3, 0.2, 0))
        poli.Materiale.Lambda = 0.82
        ponte.Poligoni.Add(poli)

        'isolante dx
        poli = New PonteTermicoFEM_Poligono
        poli.Nome = "Strato"
        poli.Materiale.Nome = "isolante"
        poli.Punti.Add(New PonteTermicoFEM_Punto(1.3, 0.2, 0))
        poli.Punti.Add(New PonteTermicoFEM_Punto(2.3, 0.2, 0))
        poli.Punti.Add(New PonteTermicoFEM_Punto(2.3, 0.3, 0))
        poli.Punti.Add(New PonteTermicoFEM_Punto(1.3, 0.3, 0))
        poli.Materiale.Lambda = 0.04
        ponte.Poligoni.Add(poli)

        '*********************
        '***CONDIZIONE***
        '*********************
        Dim cac As New PonteTermicoFEM_CondizioneAlContorno

        cac.PuntoA = New PonteTermicoFEM_Punto(0, 0, 0)
        cac.PuntoB = New PonteTermicoFEM_Punto(2.3, 0, 0)
        cac.Temperatura = 20
        cac.RSuperficiale = 7.69
        cac.Posizione = E_POSIZIONE.Interno
        ponte.CondizioniAlContorno.Add(cac)

        cac = New PonteTermicoFEM_CondizioneAlContorno

        cac.PuntoA = New PonteTermicoFEM_Punto(0, 0.3, 0)
        cac.PuntoB = New PonteTermicoFEM_Punto(2.3, 0.3, 0)
        cac.Temperatura = 0
        ' RSuperficiale is 1/0.04 = 25 on the exterior edge, against 7.69 on the interior one.
        cac.RSuperficiale = 1 / 0.04
        cac.Posizione = E_POSIZIONE.Esterno
        ponte.CondizioniAlContorno.Add(cac)


        '*************************************
        '***SEGMENTI DI MISURA ESTERNO***
        '*************************************
        Dim sm As New PonteTermicoFEM_SegmentoDiMisura
        ' Both measuring segments run from (0.5, −0.1) to (0.5, 0.4), a vertical line through the
        ' left band that starts below y = 0 and ends above y = 0.3. Both calculation lines run
        ' along the interior face y = 0 from x 0 to 2.3; only Tipo differs between the ESTERNO
        ' segment and the INTERNO segment.
        sm.Tipo = E_TIPO_SEGMENTO_MISURA.ESTERNO
        sm.PuntoA = New PonteTermicoFEM_Punto(0.5, -0.1)
        sm.PuntoB = New PonteTermicoFEM_Punto(0.5, 0.4)
        sm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, 0))
        sm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(2.3, 0))
        ponte.SegmentiDiMisura.Add(sm)


        '***Definire la mesh***
        ponte.AreaMaxMesh = 0.0001

        '*************************************
        '***SEGMENTI DI MISURA INTERNO***
        '*************************************
        sm = New PonteTermicoFEM_SegmentoDiMisura
        sm.Tipo = E_TIPO_SEGMENTO_MISURA.INTERNO
        sm.PuntoA = New PonteTermicoFEM_Punto(0.5, -0.1)
        sm.PuntoB = New PonteTermicoFEM_Punto(0.5, 0.4)
        sm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, 0))
        sm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(2.3, 0))
        ponte.SegmentiDiMisura.Add(sm)


        '***Definire la mesh***
        ponte.AreaMaxMesh = 0.0001

        Return ponte

    End Function

    ''' <summary>
    ''' Builds a right-angled corner. An L-shaped insulating layer runs along the faces x = 0 and y
    ''' = 1.3, and inside it an L-shaped masonry layer has its inner faces at x = 0.3 and y = 1.0.
    ''' Polygon and boundary coordinates are multiplied by f, while Lambda and RSuperficiale are
    ''' divided by f. For example, with f = 2 the corner becomes 2.6 wide, the insulation Lambda
    ''' becomes 0.02 and the exterior RSuperficiale becomes 12.5.
    ''' </summary>
    Public Shared Function Angolo_DuePareti() As PonteTermicoFEM

        Dim ponte As New PonteTermicoFEM

        Dim f As Double = 1.0

        '******************
        '***POLIGONI******
        '******************

        'Muratura Isolata

        Dim poli As New PonteTermicoFEM_Poligono
        poli.Nome = "Strato"
        poli.Materiale.Nome = "Isolante termico"
        poli.Punti.Add(New PonteTermicoFEM_Punto(0, 0, 0))
        ' Both polygons use RsiAscendente·f as the x of their shared interface, so they meet along
        ' that line. The insulation and the masonry both have positive width at y = 0 only while
        ' RsiAscendente lies between 0 and 0.3.
        poli.Punti.Add(New PonteTermicoFEM_Punto(RsiAscendente * f, 0, 0))
        poli.Punti.Add(New PonteTermicoFEM_Punto(RsiAscendente * f, 1.2 * f, 0))
        poli.Punti.Add(New PonteTermicoFEM_Punto(1.3 * f, 1.2 * f, 0))
        poli.Punti.Add(New PonteTermicoFEM_Punto(1.3 * f, 1.3 * f, 0))
        poli.Punti.Add(New PonteTermicoFEM_Punto(0, 1.3 * f, 0))
        poli.Materiale.Lambda = 0.04 / f
        ponte.Poligoni.Add(poli)


        ' muratura 
        poli = New PonteTermicoFEM_Poligono
        poli.Nome = "Strato"
        poli.Materiale.Nome = "Muratura"
        poli.Punti.Add(New PonteTermicoFEM_Punto(RsiAscendente * f, 0, 0))
        poli.Punti.Add(New PonteTermicoFEM_Punto(0.3 * f, 0, 0))
        poli.Punti.Add(New PonteTermicoFEM_Punto(0.3 * f, 1.0 * f, 0))
        poli.Punti.Add(New PonteTermicoFEM_Punto(1.3 * f, 1.0 * f, 0))
        poli.Punti.Add(New PonteTermicoFEM_Punto(1.3 * f, 1.2 * f, 0))
        poli.Punti.Add(New PonteTermicoFEM_Punto(RsiAscendente * f, 1.2 * f, 0))
        poli.Materiale.Lambda = 0.82 / f
        ponte.Poligoni.Add(poli)


        '*********************
        '***CONDIZIONE***
        '*********************
        Dim cac As New PonteTermicoFEM_CondizioneAlContorno

        ' The exterior condition at 0 covers the two outer faces, x = 0 and y = 1.3, each 1.3 long
        ' and meeting at (0, 1.3), with RSuperficiale 25/f.
        cac.PuntoA = New PonteTermicoFEM_Punto(0, 0, 0)
        cac.PuntoB = New PonteTermicoFEM_Punto(0, 1.3 * f, 0)
        cac.Temperatura = 0
        cac.RSuperficiale = 25 / f
        cac.Posizione = E_POSIZIONE.Esterno
        ponte.CondizioniAlContorno.Add(cac)

        cac = New PonteTermicoFEM_CondizioneAlContorno

        cac.PuntoA = New PonteTermicoFEM_Punto(0, 1.3 * f, 0)
        cac.PuntoB = New PonteTermicoFEM_Punto(1.3 * f, 1.3 * f, 0)
        cac.Temperatura = 0
        cac.RSuperficiale = 25 / f
        cac.Posizione = E_POSIZIONE.Esterno
        ponte.CondizioniAlContorno.Add(cac)


        '*********************
        '***CONDIZIONE***
        '*********************
        cac = New PonteTermicoFEM_CondizioneAlContorno

        ' The interior condition at 20 covers the inner face x = 0.3 from y 0 to 1 and, below, the
        ' face y = 1 from x 0.3 to 1.3, meeting at (0.3, 1), with RSuperficiale 7.69/f.
        cac.PuntoA = New PonteTermicoFEM_Punto(0.3 * f, 0, 0)
        cac.PuntoB = New PonteTermicoFEM_Punto(0.3 * f, 1 * f, 0)
        cac.Temperatura = 20
        cac.RSuperficiale = 7.69 / f
        cac.Posizione = E_POSIZIONE.Interno
        ponte.CondizioniAlContorno.Add(cac)


        '*********************
        '***CONDIZIONE***
        '*********************
        cac = New PonteTermicoFEM_CondizioneAlContorno

        cac.PuntoA = New PonteTermicoFEM_Punto(0.3 * f, 1 * f, 0)
        cac.PuntoB = New PonteTermicoFEM_Punto(1.3 * f, 1 * f, 0)
        cac.Temperatura = 20
        cac.RSuperficiale = 7.69 / f
        cac.Posizione = E_POSIZIONE.Interno
        ponte.CondizioniAlContorno.Add(cac)


        '*************************************
        '***SEGMENTI DI MISURA ESTERNO***
        '*************************************
        Dim sm As New PonteTermicoFEM_SegmentoDiMisura
        sm.Tipo = E_TIPO_SEGMENTO_MISURA.ESTERNO
        ' The measuring segments and calculation lines are written without f, so they coincide
        ' with the scaled faces only while f is 1. Both segments cross the vertical wall at y =
        ' 0.5 from x −0.1 to 0.4. The ESTERNO line follows the outer faces (0, 0)–(0, 1.3)–(1.3,
        ' 1.3), and the INTERNO line follows the inner faces (0.3, 0)–(0.3, 1)–(1.3, 1).
        sm.PuntoA = New PonteTermicoFEM_Punto(-0.1, 0.5)
        sm.PuntoB = New PonteTermicoFEM_Punto(0.4, 0.5)
        sm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, 0))
        sm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, 1.3))
        sm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(1.3, 1.3))

        ponte.SegmentiDiMisura.Add(sm)

        '*************************************
        '***SEGMENTI DI MISURA INTERNO***
        '*************************************
        sm = New PonteTermicoFEM_SegmentoDiMisura
        sm.Tipo = E_TIPO_SEGMENTO_MISURA.INTERNO
        sm.PuntoA = New PonteTermicoFEM_Punto(-0.1, 0.5)
        sm.PuntoB = New PonteTermicoFEM_Punto(0.4, 0.5)

        sm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0.3, 0))
        sm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0.3, 1))
        sm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(1.3, 1))

        ponte.SegmentiDiMisura.Add(sm)


        '***Definire la mesh***
        ponte.AreaMaxMesh = 0.0001

        Return ponte

    End Function


End Class
End Namespace

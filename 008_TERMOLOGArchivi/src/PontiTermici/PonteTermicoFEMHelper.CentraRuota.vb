' Moves or turns, in place, every geometric element of a PonteTermicoFEM: polygon points,
' boundary-condition segments, measurement segments with their calculation-line points, probes,
' dimensions, construction lines and callouts. CentraPonte shifts everything so the centroid from
' BaricentroPonte lands at the origin, and CentraPonte2 shifts it so the bounding box's minimum
' corner lands there; both round coordinates to three decimals. TraslaPonte and RuotaPonte shift
' or rotate either everything or only elements flagged Selezionato, with rotation done point by
' point through RuotaPunto. Every method runs under On Error Resume Next, so a failing statement
' is skipped and the remaining elements are still processed.
Imports System.Data.SqlServerCe
Imports TERMOLOG.Strumenti
Imports System.Math
Imports LOGICAL.Strumenti.TrovaColoriForm
Imports LOGICAL.Archivio
Imports LA = TERMOLOG.Archivi.LocalArchivio

Namespace PontiTermici
Partial Public Class PonteTermicoFEMHelper
    ''' <summary>
    ''' Centres the bridge on its centroid. The centroid is rounded first so points already on a
    ''' 0.001 grid stay on it: centroid (1.23456, 2.0) gives cx = 1.235, cy = 2, and point (3, 4)
    ''' becomes (1.765, 2).
    ''' </summary>
    Public Shared Sub CentraPonte(ByRef ponte As PonteTermicoFEM)
        ' Any error, such as a null collection, skips only that statement, so the bridge can end
        ' up partly shifted without the caller being told.
        On Error Resume Next
        Dim cx As Double
        Dim cy As Double
        BaricentroPonte(ponte, cx, cy)
        cx = Math.Round(cx, 3)
        cy = Math.Round(cy, 3)

        For Each pol In ponte.Poligoni
            For Each punto In pol.Punti
                punto.x -= cx
                punto.y -= cy
                punto.Arrotonda(3)
            Next
        Next
        For Each c In ponte.CondizioniAlContorno
            c.PuntoA.x -= cx
            c.PuntoA.y -= cy
            c.PuntoB.x -= cx
            c.PuntoB.y -= cy
            c.PuntoA.Arrotonda(3)
            c.PuntoB.Arrotonda(3)
        Next

        For Each s In ponte.SegmentiDiMisura
            s.PuntoA.x -= cx
            s.PuntoA.y -= cy
            s.PuntoB.x -= cx
            s.PuntoB.y -= cy
            s.PuntoA.Arrotonda(3)
            s.PuntoB.Arrotonda(3)
            ' The calculation-line points get the same offset as the segment ends, so the line
            ' stays aligned with its segment.
            For Each p In s.LineaDiCalcolo.Punti
                p.x -= cx
                p.y -= cy
                p.Arrotonda(3)
            Next
        Next
        For Each s In ponte.Sonde
            s.x -= cx
            s.y -= cy
            s.Arrotonda(3)
        Next

        ' Dimensions carry three points, and all of them take the same offset so the dimension
        ' keeps its shape.
        For Each quota In ponte.Quote
            quota.PuntoA.x -= cx
            quota.PuntoA.y -= cy

            quota.PuntoB.x -= cx
            quota.PuntoB.y -= cy


            quota.PuntoC.x -= cx
            quota.PuntoC.y -= cy

            quota.PuntoA.Arrotonda(3)
            quota.PuntoB.Arrotonda(3)
            quota.PuntoC.Arrotonda(3)

        Next

        For Each c In ponte.LineeCostruzione
            c.PuntoA.x -= cx
            c.PuntoA.y -= cy
            c.PuntoB.x -= cx
            c.PuntoB.y -= cy
            c.PuntoC.x -= cx
            c.PuntoC.y -= cy

            c.PuntoA.Arrotonda(3)
            c.PuntoB.Arrotonda(3)
            c.PuntoC.Arrotonda(3)
        Next

        For Each c In ponte.Callout
            c.PuntoA.x -= cx
            c.PuntoA.y -= cy
            c.PuntoB.x -= cx
            c.PuntoB.y -= cy
            c.PuntoC.x -= cx
            c.PuntoC.y -= cy

            c.PuntoA.Arrotonda(3)
            c.PuntoB.Arrotonda(3)
            c.PuntoC.Arrotonda(3)
        Next

        ' Polygon orientation is normalised only here; CentraPonte2 does not call OrientaPoligoni.
        OrientaPoligoni(ponte)

    End Sub


    ''' <summary>
    ''' Moves the bounding box's minimum corner to (0, 0), so every coordinate becomes non-negative.
    ''' For example, a box spanning x 2..7 and y -1..3 ends up at x 0..5 and y 0..4. Only minx and
    ''' miny are used; maxx and maxy just receive the call's outputs.
    ''' </summary>
    Public Shared Sub CentraPonte2(ByRef ponte As PonteTermicoFEM)
        On Error Resume Next
        Dim minx As Double
        Dim miny As Double
        Dim maxx As Double = 0
        Dim maxy As Double = 0
        ' The arguments are ordered minx, maxx, miny, maxy, not as two corner points.
        ponte.getBoundingBox(minx, maxx, miny, maxy)

        For Each pol In ponte.Poligoni
            For Each punto In pol.Punti
                punto.x -= minx
                punto.y -= miny
                punto.Arrotonda(3)
            Next
        Next
        For Each c In ponte.CondizioniAlContorno
            c.PuntoA.x -= minx
            c.PuntoA.y -= miny
            c.PuntoB.x -= minx
            c.PuntoB.y -= miny
            c.PuntoA.Arrotonda(3)
            c.PuntoB.Arrotonda(3)
        Next

        For Each s In ponte.SegmentiDiMisura
            s.PuntoA.x -= minx
            s.PuntoA.y -= miny
            s.PuntoB.x -= minx
            s.PuntoB.y -= miny
            s.PuntoA.Arrotonda(3)
            s.PuntoB.Arrotonda(3)
            For Each p In s.LineaDiCalcolo.Punti
                p.x -= minx
                p.y -= miny
                p.Arrotonda(3)
            Next
        Next
        For Each s In ponte.Sonde
            s.x -= minx
            s.y -= miny

            s.Arrotonda(3)
        Next

        For Each quota In ponte.Quote
            quota.PuntoA.x -= minx
            quota.PuntoA.y -= miny

            quota.PuntoB.x -= minx
            quota.PuntoB.y -= miny


            quota.PuntoC.x -= minx
            quota.PuntoC.y -= miny

            quota.PuntoA.Arrotonda(3)
            quota.PuntoB.Arrotonda(3)
            quota.PuntoC.Arrotonda(3)
        Next

        For Each c In ponte.LineeCostruzione
            c.PuntoA.x -= minx
            c.PuntoA.y -= miny
            c.PuntoB.x -= minx
            c.PuntoB.y -= miny
            c.PuntoC.x -= minx
            c.PuntoC.y -= miny

            c.PuntoA.Arrotonda(3)
            c.PuntoB.Arrotonda(3)
            c.PuntoC.Arrotonda(3)
        Next

        For Each c In ponte.Callout
            c.PuntoA.x -= minx
            c.PuntoA.y -= miny
            c.PuntoB.x -= minx
            c.PuntoB.y -= miny
            c.PuntoC.x -= minx
            c.PuntoC.y -= miny

            c.PuntoA.Arrotonda(3)
            c.PuntoB.Arrotonda(3)
            c.PuntoC.Arrotonda(3)
        Next


    End Sub


    ''' <summary>
    ''' Adds (dx, dy) to every element, or, when selezione is True, only to elements whose
    ''' Selezionato is True. Unlike the centring methods it does no rounding, so repeated moves keep
    ''' full Double precision.
    ''' </summary>
    Public Shared Function TraslaPonte(ByRef ponte As PonteTermicoFEM, dx As Double, dy As Double, selezione As Boolean)
        On Error Resume Next
        For Each pol In ponte.Poligoni
            ' For a selected polygon, all of its points move together; the selection is per
            ' element, not per point.
            If selezione AndAlso pol.Selezionato = False Then Continue For

            For Each punto In pol.Punti
                punto.x += dx
                punto.y += dy
            Next
        Next
        For Each c In ponte.CondizioniAlContorno
            If selezione AndAlso c.Selezionato = False Then Continue For
            c.PuntoA.x += dx
            c.PuntoA.y += dy
            c.PuntoB.x += dx
            c.PuntoB.y += dy
        Next

        For Each s In ponte.SegmentiDiMisura
            If selezione AndAlso s.Selezionato = False Then Continue For

            s.PuntoA.x += dx
            s.PuntoA.y += dy
            s.PuntoB.x += dx
            s.PuntoB.y += dy
            ' The calculation line follows its measurement segment whenever the segment itself is
            ' moved.
            For Each p In s.LineaDiCalcolo.Punti
                p.x += dx
                p.y += dy
            Next
        Next

        For Each quota In ponte.Quote
            If selezione AndAlso quota.Selezionato = False Then Continue For

            quota.PuntoA.x += dx
            quota.PuntoA.y += dy

            quota.PuntoB.x += dx
            quota.PuntoB.y += dy

            quota.PuntoC.x += dx
            quota.PuntoC.y += dy

        Next

        For Each c In ponte.LineeCostruzione
            If selezione AndAlso c.Selezionato = False Then Continue For

            c.PuntoA.x += dx
            c.PuntoA.y += dy
            c.PuntoB.x += dx
            c.PuntoB.y += dy
            c.PuntoC.x += dx
            c.PuntoC.y += dy
        Next

        For Each c In ponte.Callout
            If selezione AndAlso c.Selezionato = False Then Continue For

            c.PuntoA.x += dx
            c.PuntoA.y += dy
            c.PuntoB.x += dx
            c.PuntoB.y += dy
            c.PuntoC.x += dx
            c.PuntoC.y += dy
        Next

        ' Probes are checked against their own Selezionato flag, the same way as every other kind
        ' of element.
        For Each p In ponte.Sonde
            If selezione AndAlso p.Selezionato = False Then Continue For
            p.x += dx
            p.y += dy
        Next

    End Function

    ''' <summary>
    ''' Rotates around the pivot (x, y) by angolo degrees, counter-clockwise in a y-up frame, using
    ''' the same selection rule as TraslaPonte. A single pivot object p1 is built once and shared by
    ''' every RuotaPunto call.
    ''' </summary>
    Public Shared Sub RuotaPonte(ByRef ponte As PonteTermicoFEM, x As Double, y As Double, angolo As Double, selezione As Boolean)
        On Error Resume Next

        Dim p1 As New PonteTermicoFEM_Punto(x, y)

        For Each pol In ponte.Poligoni
            If selezione AndAlso pol.Selezionato = False Then Continue For
            For Each punto In pol.Punti
                RuotaPunto(punto, p1, angolo)
            Next
        Next
        For Each c In ponte.CondizioniAlContorno
            If selezione AndAlso c.Selezionato = False Then Continue For
            RuotaPunto(c.PuntoA, p1, angolo)
            RuotaPunto(c.PuntoB, p1, angolo)
        Next

        For Each s In ponte.SegmentiDiMisura
            If selezione AndAlso s.Selezionato = False Then Continue For
            RuotaPunto(s.PuntoA, p1, angolo)
            RuotaPunto(s.PuntoB, p1, angolo)
            For Each p In s.LineaDiCalcolo.Punti
                RuotaPunto(p, p1, angolo)
            Next
        Next

        For Each quota In ponte.Quote
            If selezione AndAlso quota.Selezionato = False Then Continue For

            RuotaPunto(quota.PuntoA, p1, angolo)
            RuotaPunto(quota.PuntoB, p1, angolo)
            RuotaPunto(quota.PuntoC, p1, angolo)
        Next

        For Each c In ponte.Callout
            If selezione AndAlso c.Selezionato = False Then Continue For
            RuotaPunto(c.PuntoA, p1, angolo)
            RuotaPunto(c.PuntoB, p1, angolo)
            RuotaPunto(c.PuntoC, p1, angolo)
        Next

        For Each c In ponte.LineeCostruzione
            If selezione AndAlso c.Selezionato = False Then Continue For
            RuotaPunto(c.PuntoA, p1, angolo)
            RuotaPunto(c.PuntoB, p1, angolo)
            RuotaPunto(c.PuntoC, p1, angolo)
        Next

        For Each p In ponte.Sonde
            If selezione AndAlso p.Selezionato = False Then Continue For
            RuotaPunto(p, p1, angolo)
        Next
    End Sub

    ''' <summary>
    ''' Rotates all points of one polygon about (x, y), with no selection check and no rounding.
    ''' </summary>
    Public Shared Sub RuotaPoligono(ByRef p As PonteTermicoFEM_Poligono, x As Double, y As Double, angolo As Double)
        On Error Resume Next

        Dim p1 As New PonteTermicoFEM_Punto(x, y)
        For Each punto In p.Punti
            RuotaPunto(punto, p1, angolo)
        Next
    End Sub

    ''' <summary>
    ''' Converts degrees to radians and applies the standard 2D rotation matrix to the offset from
    ''' pFermo, then adds the pivot back. For example, p = (2, 1), pivot (1, 1) and angolo 90 give
    ''' an offset of (1, 0), which rotates to (0, 1), so p becomes (1, 2), apart from floating-point
    ''' residue of about 1e-16.
    ''' </summary>
    Public Shared Sub RuotaPunto(ByRef p As PonteTermicoFEM_Punto, pFermo As PonteTermicoFEM_Punto, angolo As Double)
        On Error Resume Next
        ' angolo is passed ByVal, so converting it here does not change the caller's value.
        angolo *= Math.PI
        angolo /= 180
        Dim nx As Double = Cos(angolo) * (p.x - pFermo.x) - Sin(angolo) * (p.y - pFermo.y)
        Dim ny As Double = Sin(angolo) * (p.x - pFermo.x) + Cos(angolo) * (p.y - pFermo.y)
        p.x = pFermo.x + nx
        p.y = pFermo.y + ny
    End Sub

End Class
End Namespace

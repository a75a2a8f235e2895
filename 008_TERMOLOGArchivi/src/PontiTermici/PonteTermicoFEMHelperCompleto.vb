' Helpers that work on a PonteTermicoFEM model in place. They move all coordinates to a new
' origin, insert points where a vertex of one polygon touches another polygon's edge, snap
' near-equal vertices, and resolve overlaps between polygons with WW.Math boolean operations. They
' also fill derived data such as codes, colours, orientation, boundary temperatures and monthly
' climate values. AggiungiPunti always ends with SemplificaPunti, so edge splitting is followed by
' vertex snapping. The overlap resolvers remove and insert entries in ponte.Poligoni, so an index
' a caller holds may point elsewhere afterwards. Most methods run under On Error Resume Next: a
' failing statement is skipped and execution goes on with the next one.
Imports TERMOLOG.Strumenti
Imports WW.Math
Imports WW.Math.Geometry

Namespace PontiTermici
Partial Public Class PonteTermicoFEMHelper

    ''' <summary>
    ''' Moves every geometric item of the model by the same offset, so the first vertex of the first
    ''' polygon becomes (0,0) and relative positions are kept. After the shift, points of boundary
    ''' conditions, measurement segments and their calculation lines, probes, construction lines,
    ''' dimensions and callouts are also passed through Arrotonda(3); polygon vertices are only
    ''' shifted. Example: first vertex (12.5, 3.2) and a probe at (13.0, 4.0) leave the probe at
    ''' (0.5, 0.8).
    ''' </summary>
    Public Shared Sub Ricalibra(ByVal ponte As PonteTermicoFEM)
        ' If Poligoni or its first polygon is empty, the two reads below fail and are skipped, so
        ' both offsets stay 0 and nothing moves.
        On Error Resume Next

        ' The offset is read once, before any point changes, because the loop below also moves
        ' this very vertex to (0,0).
        Dim x_minimo As Double = ponte.Poligoni(0).Punti(0).x
        Dim y_minimo As Double = ponte.Poligoni(0).Punti(0).y

        For i = 0 To ponte.Poligoni.Count - 1
            For j = 0 To ponte.Poligoni(i).Punti.Count - 1
                ponte.Poligoni(i).Punti(j).x -= x_minimo
                ponte.Poligoni(i).Punti(j).y -= y_minimo
            Next
        Next
        For Each cc As PonteTermicoFEM_CondizioneAlContorno In ponte.CondizioniAlContorno
            cc.PuntoA.x -= x_minimo
            cc.PuntoA.y -= y_minimo
            cc.PuntoB.x -= x_minimo
            cc.PuntoB.y -= y_minimo
            cc.PuntoA.Arrotonda(3)
            cc.PuntoB.Arrotonda(3)
        Next
        For Each sm As PonteTermicoFEM_SegmentoDiMisura In ponte.SegmentiDiMisura
            sm.PuntoA.x -= x_minimo
            sm.PuntoA.y -= y_minimo
            sm.PuntoB.x -= x_minimo
            sm.PuntoB.y -= y_minimo
            sm.PuntoA.Arrotonda(3)
            sm.PuntoB.Arrotonda(3)
            For Each pt As PonteTermicoFEM_Punto In sm.LineaDiCalcolo.Punti
                pt.x -= x_minimo
                pt.y -= y_minimo
                pt.Arrotonda(3)
            Next
        Next
        'Sonde
        For Each pt As PonteTermicoFEM_Punto In ponte.Sonde
            pt.x -= x_minimo
            pt.y -= y_minimo
            pt.Arrotonda(3)
        Next
        ' Construction lines, dimensions and callouts carry a third point PuntoC, which must move
        ' together with PuntoA and PuntoB.
        For Each lc As PonteTermicoFEM_LineaCostruzione In ponte.LineeCostruzione
            lc.PuntoA.x -= x_minimo
            lc.PuntoA.y -= y_minimo
            lc.PuntoB.x -= x_minimo
            lc.PuntoB.y -= y_minimo
            lc.PuntoC.x -= x_minimo
            lc.PuntoC.y -= y_minimo

            lc.PuntoA.Arrotonda(3)
            lc.PuntoB.Arrotonda(3)
            lc.PuntoC.Arrotonda(3)
        Next
        'per le quote devo aggiornare anche il punto medio che è indipendente
        For Each qq As PonteTermicoFEM_Quota In ponte.Quote
            qq.PuntoA.x -= x_minimo
            qq.PuntoA.y -= y_minimo
            qq.PuntoB.x -= x_minimo
            qq.PuntoB.y -= y_minimo
            qq.PuntoC.x -= x_minimo
            qq.PuntoC.y -= y_minimo

            qq.PuntoA.Arrotonda(3)
            qq.PuntoB.Arrotonda(3)
            qq.PuntoC.Arrotonda(3)
        Next

        For Each qq As PonteTermicoFEM_CallOut In ponte.Callout
            qq.PuntoA.x -= x_minimo
            qq.PuntoA.y -= y_minimo
            qq.PuntoB.x -= x_minimo
            qq.PuntoB.y -= y_minimo
            qq.PuntoC.x -= x_minimo
            qq.PuntoC.y -= y_minimo

            qq.PuntoA.Arrotonda(3)
            qq.PuntoB.Arrotonda(3)
            qq.PuntoC.Arrotonda(3)
        Next

    End Sub
    ''' <summary>
    ''' Makes neighbouring polygons share vertices. For every vertex of each polygon, it looks for
    ''' an edge of another polygon passing within 0.001 of it. Unless the vertex already sits on one
    ''' of that edge's endpoints (within 0.0001 on both axes), it inserts the projected point into
    ''' that other polygon. Example: edge (0,0)-(1,0) and vertex (0.5, 0.0005) are 0.0005 apart, so
    ''' (0.5, 0) is inserted between the edge's two ends.
    ''' </summary>
    Public Shared Sub AggiungiPunti(ByVal ponte As PonteTermicoFEM)
        On Error Resume Next

        Dim exit_loop As Boolean
        Dim distanza1 As Double
        Dim distanza2 As Double
        Dim distanza3 As Double
        Dim distanza4 As Double

        For i = 0 To ponte.Poligoni.Count - 1
            For j = 0 To ponte.Poligoni(i).Punti.Count - 1
                ' pt is a separate Point2D, so the visited vertex itself is never moved; only the
                ' other polygon gains a point.
                Dim pt As New Point2D(ponte.Poligoni(i).Punti(j).x, ponte.Poligoni(i).Punti(j).y)
                For k = 0 To ponte.Poligoni.Count - 1
                    If i = k Then Continue For 'caso del poligono preso in considerazione
                    Dim pol = ponte.Poligoni(k).getPoligono(True, False, 4)
                    ' Appending the first vertex closes the ring, so the edge from the last vertex
                    ' back to the first is tested too. The insert position s+1 falls between the
                    ' two Punti bounding edge s only while getPoligono returns vertices in Punti
                    ' order.
                    pol.Add(pol(0))

                    exit_loop = False
                    For s = 0 To pol.Count - 2
                        Dim seg As New Segment2D(pol(s), pol(s + 1))
                        If Math.Abs(seg.GetDistance(pt)) < 0.001 Then
                            ' pt is replaced by its projection on the edge, so the inserted point
                            ' lies exactly on that edge.
                            pt = seg.GetClosestPoint(pt)
                            distanza1 = Math.Abs(pol(s).X - pt.X)
                            distanza2 = Math.Abs(pol(s).Y - pt.Y)
                            distanza3 = Math.Abs(pol(s + 1).X - pt.X)
                            distanza4 = Math.Abs(pol(s + 1).Y - pt.Y)
                            If distanza1 < 0.0001 And distanza2 < 0.0001 Then
                                ' Continue For here moves on to the next edge of the same polygon,
                                ' not to the next polygon.
                                Continue For 'caso del punto coincidente
                            ElseIf distanza3 < 0.0001 And distanza4 < 0.0001 Then
                                Continue For 'caso del punto coincidente
                            Else
                                ponte.Poligoni(k).Punti.Insert(s + 1, New PonteTermicoFEM_Punto(pt.X, pt.Y))
                                ' After one insertion, exit_loop also leaves the loop over other
                                ' polygons, so each vertex adds at most one point per pass.
                                ' Inserting into polygon k never changes the point count of
                                ' polygon i being walked, since k differs from i.
                                exit_loop = True
                                Exit For
                            End If
                        End If
                    Next
                    If exit_loop Then Exit For
                Next
            Next j
        Next i

        ' Snapping runs last so that near-coincident vertices left by the insertions become
        ' exactly equal.
        SemplificaPunti(ponte)
    End Sub
    ''' <summary>
    ''' Resolves the overlap of two polygons given by index, changing ponte.Poligoni in place, and
    ''' returns True when it removed or replaced a polygon. If the second polygon lies wholly inside
    ''' the first (enlarged by 0.001), it is simply removed. Otherwise the second polygon is
    ''' replaced by its parts lying outside the first. Each part is a clone that keeps the second
    ''' polygon's other properties but gets new GUIDs. When both outlines are identical, the second
    ''' polygon is removed.
    ''' </summary>
    Public Shared Function RisolviSovrapposizioneDuePoligoni(ByVal ponte As PonteTermicoFEM, ByVal primoPoligono As Integer, ByVal secondoPoligono As Integer) As Boolean
        On Error Resume Next
        Dim _polisovrapposizione As New List(Of Polygon2D)
        Dim polisovrapposizione2 As List(Of Polygon2D)
        Dim polisecondoPoligono As New List(Of Polygon2D)
        Dim listaPoligoni As New List(Of PonteTermicoFEM_Poligono)
        Dim centroideNelPoligono As Point2D
        _polisovrapposizione.Add(ponte.Poligoni(primoPoligono).getPoligono(False, False, 4))
        polisecondoPoligono.Add(ponte.Poligoni(secondoPoligono).getPoligono(False, False, 4))
        Dim _tollerance As Double
        Dim x As Double
        Dim y As Double

        Dim soloVertceAdiVerticeBcoinvolti As Boolean

        'gestione caso in cui c'è overlap completo senza altri punti oltre alle coincidenze dei vertici. 
        'si fa il controllo inverso a quella presente in PonteTermicoFEM_PoligonoHelper.AggiustaVertici
        'se soloVertceAdiVerticeBcoinvolti allora cancello il secondoPoligono

        Dim vertCoincidentiTraPOLI As Boolean
        Dim pol1 As Polygon2D = ponte.Poligoni(primoPoligono).getPoligono(False, False, 4)
        ' Outset by 0.001 makes vertices lying on the first polygon's boundary count as inside, so
        ' a second polygon touching the border from within is still found to be contained.
        pol1.Outset(0.001)

        For j = 0 To polisecondoPoligono(0).Count - 1
            If Not pol1.IsInside(polisecondoPoligono(0)(j)) Then
                'non ci sono solo punti coincidenti
                vertCoincidentiTraPOLI = True
                Exit For
            End If
        Next
        If Not vertCoincidentiTraPOLI Then
            ' Removing the second polygon shifts every later index down by one.
            ponte.Poligoni.RemoveAt(secondoPoligono)
            Return True
        End If
        ''verifico le coincidenze solo tra vertici
        pol1 = ponte.Poligoni(secondoPoligono).getPoligono(False, False, 4)
        pol1.Outset(0.001)
        For j = 0 To _polisovrapposizione(0).Count - 1
            If Not pol1.IsInside(_polisovrapposizione(0)(j)) Then
                'non ci sono solo punti coincidenti
                vertCoincidentiTraPOLI = True
                Exit For
            End If
        Next
        If Not vertCoincidentiTraPOLI Then
            ponte.Poligoni.RemoveAt(primoPoligono)
            Return True
        End If

        ' The exclusive-or yields the regions covered by exactly one of the two polygons; the
        ' centroid test below separates pieces of the first alone from pieces of the second alone.
        ' Example: squares (0,0)-(2,2) and (1,1)-(3,3) give two L shapes. One has its centroid
        ' near (0.83, 0.83), inside the first, and is discarded; the other has it near (2.17,
        ' 2.17), outside the first, and is kept.
        polisovrapposizione2 = Polygon2D.GetExclusiveOr(_polisovrapposizione, polisecondoPoligono)
        If Not polisovrapposizione2 Is Nothing Then
            If polisovrapposizione2.Count > 0 Then
                For j = 0 To polisovrapposizione2.Count - 1
                    centroideNelPoligono = polisovrapposizione2(j).GetCentroid
                    If Not _polisovrapposizione(0).IsInside(centroideNelPoligono) Then
                        'il centroide del poli2 è al di fuori del poli1
                        listaPoligoni.Add(ponte.Poligoni(secondoPoligono).Clone)
                        listaPoligoni(listaPoligoni.Count - 1).Punti.Clear()
                        For i = 0 To polisovrapposizione2(j).Count - 1
                            ' The piece's GUID is set to a fresh value on every vertex pass, and
                            ' each stored vertex also gets a new GUID, so no piece shares
                            ' identifiers with the removed polygon.
                            x = polisovrapposizione2(j)(i).X : listaPoligoni(listaPoligoni.Count - 1).GUID = Guid.NewGuid.ToString
                            y = polisovrapposizione2(j)(i).Y
                            ' Each vertex goes through CondizionaPunto with the model and a flag
                            ' that is True unless the first polygon is at index 0, before being
                            ' stored.
                            CondizionaPunto(ponte, x, y, primoPoligono <> 0)
                            listaPoligoni(listaPoligoni.Count - 1).Punti.Add(New PonteTermicoFEM_Punto(x, y))
                            listaPoligoni(listaPoligoni.Count - 1).Punti(i).GUID = Guid.NewGuid.ToString
                        Next i
                    End If
                Next j
                'cancello il secondo poligono
                ponte.Poligoni.RemoveAt(secondoPoligono)
                ' Pieces with area below 0.000001 are dropped as slivers. Each kept piece is
                ' inserted at the same old index, so the pieces end up there in reverse list
                ' order.
                For i = 0 To listaPoligoni.Count - 1
                    If listaPoligoni(i).getPoligono(False, False, 4).GetArea < 0.000001 Then Continue For
                    ponte.Poligoni.Insert(secondoPoligono, listaPoligoni(i))
                Next i
                Return True
            ElseIf polisovrapposizione2.Count = 0 Then
                Dim contCorrispondenze As Integer
                'per il caso in cui i due poligoni abbiano gli stessi punti
                If _polisovrapposizione(0).Count = polisecondoPoligono(0).Count Then

                    For i = 0 To _polisovrapposizione(0).Count - 1
                        For j = 0 To polisecondoPoligono(0).Count - 1
                            ' Each vertex of the first polygon counts once if some vertex of the
                            ' second matches it within 0.0000001 on both axes. When every vertex
                            ' matches, the outlines coincide and the second polygon is redundant.
                            If Math.Abs(_polisovrapposizione(0)(i).X - polisecondoPoligono(0)(j).X) < 0.0000001 AndAlso
                                Math.Abs(_polisovrapposizione(0)(i).Y - polisecondoPoligono(0)(j).Y) < 0.0000001 Then
                                contCorrispondenze += 1
                                Exit For
                            End If
                        Next j
                    Next i

                    If contCorrispondenze = _polisovrapposizione(0).Count Then
                        ' cancello il poligono secondoPoligono
                        ponte.Poligoni.RemoveAt(secondoPoligono)
                        Return True
                    End If
                End If
            End If

        End If
        ' False means no polygon was removed or inserted.
        Return False
    End Function
    ''' <summary>
    ''' Returns the parts of the polygon at secondoPoligono lying outside the given polygon,
    ''' computed as a boolean difference, without changing ponte. An empty list means nothing is
    ''' left, or the difference produced Nothing.
    ''' </summary>
    Public Shared Function RisolviSovrapposizioneDuePoligoni(ByVal ponte As PonteTermicoFEM, _
       ByVal poligono As Polygon2D, _
       ByVal secondoPoligono As Integer) As List(Of Polygon2D)
        On Error Resume Next
        Dim polisovrapposizione2 As List(Of Polygon2D)
        Dim polisecondoPoligono As New List(Of Polygon2D)
        Dim listaPoligoni As New List(Of PonteTermicoFEM_Poligono)
        polisecondoPoligono.Add(ponte.Poligoni(secondoPoligono).getPoligono(False, False, 4))
        polisovrapposizione2 = Polygon2D.GetDifference(polisecondoPoligono, New List(Of Polygon2D) From {poligono})

        If Not polisovrapposizione2 Is Nothing Then
            If polisovrapposizione2.Count > 0 Then
                Return polisovrapposizione2
            Else
                Return New List(Of Polygon2D)
            End If
        End If
        Return New List(Of Polygon2D)
    End Function
    ''' <summary>
    ''' Clips every other polygon against the one at primoPoligono, so that polygon keeps all shared
    ''' area. Each polygon that intersects it is removed and replaced, at the end of the list, by
    ''' its pieces lying outside it. After a replacement the scan restarts from index 0, because
    ''' indices have shifted. The function always returns False.
    ''' </summary>
    Public Shared Function RisolviSovrapposizioneDuePoligoni(ByVal ponte As PonteTermicoFEM, _
            ByVal primoPoligono As Integer) As Boolean
        Dim secondoPoligono As Integer
        On Error Resume Next
        Dim _polisovrapposizione As New List(Of Polygon2D)
        Dim polisovrapposizione2 As List(Of Polygon2D)
        Dim polisecondoPoligono As New List(Of Polygon2D)
        Dim listaPoligoni As New List(Of PonteTermicoFEM_Poligono)
        Dim centroideNelPoligono As Point2D
        _polisovrapposizione.Add(ponte.Poligoni(primoPoligono).getPoligono(False, False, 4))

        Do
            ' The counter starts at 0, the default of a new Integer, so the scan begins from the
            ' first polygon.
            If secondoPoligono <> primoPoligono Then
                polisecondoPoligono.Clear()
                polisecondoPoligono.Add(ponte.Poligoni(secondoPoligono).getPoligono(False, False, 4))

                ' The intersection serves only as an overlap test; polygons whose intersection
                ' with the first is empty are left unchanged.
                Dim polirisultato As List(Of Polygon2D) = Polygon2D.GetIntersection(_polisovrapposizione, polisecondoPoligono)
                If Not polirisultato Is Nothing Then
                    If polirisultato.Count > 0 Then
                        polisovrapposizione2 = Polygon2D.GetExclusiveOr(_polisovrapposizione, polisecondoPoligono)

                        If Not polisovrapposizione2 Is Nothing Then
                            If polisovrapposizione2.Count > 0 Then

                                listaPoligoni.Clear()
                                For j = 0 To polisovrapposizione2.Count - 1
                                    centroideNelPoligono = polisovrapposizione2(j).GetCentroid
                                    If Not _polisovrapposizione(0).IsInside(centroideNelPoligono) Then
                                        'il centroide del poli2 è al di fuori del poli1
                                        listaPoligoni.Add(ponte.Poligoni(secondoPoligono).Clone)
                                        listaPoligoni(listaPoligoni.Count - 1).Punti.Clear()
                                        listaPoligoni(listaPoligoni.Count - 1).GUID = Guid.NewGuid.ToString

                                        Dim x As Double
                                        Dim y As Double
                                        For i = 0 To polisovrapposizione2(j).Count - 1
                                            x = polisovrapposizione2(j)(i).X
                                            y = polisovrapposizione2(j)(i).Y
                                            CondizionaPunto(ponte, x, y, primoPoligono <> 0)
                                            listaPoligoni(listaPoligoni.Count - 1).Punti.Add(New PonteTermicoFEM_Punto(x, y))
                                            listaPoligoni(listaPoligoni.Count - 1).Punti(i).GUID = Guid.NewGuid.ToString
                                        Next i
                                    End If
                                Next j
                                ''cancello il secondo poligono
                                ponte.Poligoni.RemoveAt(secondoPoligono)
                                ' Removing an entry placed before primoPoligono shifts it down by
                                ' one, so the index is corrected to keep pointing at the clipping
                                ' polygon.
                                If secondoPoligono < primoPoligono Then primoPoligono -= 1
                                If listaPoligoni.Count > 0 Then
                                    For i = 0 To listaPoligoni.Count - 1
                                        ponte.Poligoni.Add(listaPoligoni(i))
                                    Next

                                    ' The new pieces are appended at the end, so scanning restarts
                                    ' from 0 to recheck the whole list with its shifted indices.
                                    secondoPoligono = 0
                                    Continue Do
                                Else
                                    ' With no piece kept the counter is not advanced, because
                                    ' after RemoveAt the same index already holds the next
                                    ' polygon. Continue Do still evaluates the loop condition.
                                    Continue Do
                                End If

                            End If
                        End If
                    End If
                End If
            End If
            secondoPoligono += 1
        Loop While secondoPoligono < ponte.Poligoni.Count
        Return False
    End Function
    ''' <summary>
    ''' Picks the plaster layer of an opaque structure. One Generico layer is skipped at each end.
    ''' When at least two layers remain, the thicker of the two outer ones is returned if its type
    ''' is Intonaco or intonacoNONPresente, otherwise Nothing. Example: [Generico, plaster 0.015,
    ''' brick 0.25, plaster 0.02] gives interno 1 and esterno 3, and the 0.02 layer is returned.
    ''' With equal thicknesses the inner layer is chosen.
    ''' </summary>
    Public Shared Function GetIntonaco(ByVal struttura As Elementi.Opaca) As Elementi.Materiale
        On Error Resume Next
        Dim interno As Integer
        Dim esterno As Integer = struttura.Materiali.Count - 1
        If struttura.Materiali(interno).Tipo = E_TIPO_MATERIALE.Generico Then
            interno += 1
        End If
        If struttura.Materiali(esterno).Tipo = E_TIPO_MATERIALE.Generico Then
            esterno -= 1
        End If

        If esterno - interno >= 1 Then
            Dim internoId As Integer = struttura.Materiali(esterno).Id
            Dim esternoId As Integer = struttura.Materiali(interno).Id
            Dim intonaco As New Elementi.Materiale
            If struttura.Materiali(esterno).Spessore > struttura.Materiali(interno).Spessore Then
                If struttura.Materiali(esterno).Tipo = E_TIPO_MATERIALE.Intonaco Or
                struttura.Materiali(esterno).Tipo = E_TIPO_MATERIALE.intonacoNONPresente Then
                    Return struttura.Materiali(esterno)
                Else
                    Return Nothing
                End If
            Else
                If struttura.Materiali(interno).Tipo = E_TIPO_MATERIALE.Intonaco Or
                struttura.Materiali(interno).Tipo = E_TIPO_MATERIALE.intonacoNONPresente Then
                    Return struttura.Materiali(interno)
                Else
                    Return Nothing
                End If
            End If
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' Returns the last layer, or the one before it when the last is Generico, if that layer's type
    ''' is Intonaco or intonacoNONPresente. The layer must sit at index 1 or above, otherwise the
    ''' result is Nothing. Example: [brick, plaster, Generico] gives index 1, the plaster.
    ''' </summary>
    Public Shared Function GetIntonacoEsterno(ByVal struttura As Elementi.Opaca) As Elementi.Materiale
        On Error Resume Next
        Dim esterno As Integer = struttura.Materiali.Count - 1
        If struttura.Materiali(esterno).Tipo = E_TIPO_MATERIALE.Generico Then
            esterno -= 1
        End If
        If esterno >= 1 Then
            Dim esternoId As Integer = struttura.Materiali(esterno).Id
            Dim intonaco As New Elementi.Materiale

            If struttura.Materiali(esterno).Tipo = E_TIPO_MATERIALE.Intonaco Or
                struttura.Materiali(esterno).Tipo = E_TIPO_MATERIALE.intonacoNONPresente Then
                Return struttura.Materiali(esterno)
            Else
                Return Nothing
            End If
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' Unlike the overload without the flag, this returns the outer or inner end layer whatever its
    ''' type, after skipping one Generico layer at that end, and interno chooses the side. With
    ''' fewer than two layers left, it returns a newly created empty Materiale.
    ''' </summary>
    Public Shared Function GetIntonaco(ByVal struttura As Elementi.Opaca, ByVal interno As Boolean) As Elementi.Materiale
        On Error Resume Next
        Dim intern As Integer
        Dim esterno As Integer = struttura.Materiali.Count - 1
        If struttura.Materiali(intern).Tipo = E_TIPO_MATERIALE.Generico Then
            intern += 1
        End If
        If struttura.Materiali(esterno).Tipo = E_TIPO_MATERIALE.Generico Then
            esterno -= 1
        End If
        If esterno - intern >= 1 Then
            Dim internoId As Integer = struttura.Materiali(esterno).Id
            Dim esternoId As Integer = struttura.Materiali(intern).Id
            Dim intonaco As New Elementi.Materiale
            If Not interno Then 'esterno
                Return struttura.Materiali(esterno)
            Else
                Return struttura.Materiali(intern)
            End If
        Else
            Dim intonaco As New Elementi.Materiale
            Return intonaco
        End If
    End Function
    ''' <summary>
    ''' Sets each boundary condition's temperature from its position: Esterno gets Test and Interno
    ''' gets Tint. Conditions with any other position keep their current temperature.
    ''' </summary>
    Public Shared Sub AggiornaTemperatureCC(ByRef ponte As PonteTermicoFEM, ByVal Test As Double, ByVal Tint As Double,
    ByVal Tterra As Double)
        For i = 0 To ponte.CondizioniAlContorno.Count - 1
            Select Case ponte.CondizioniAlContorno(i).Posizione
                Case E_POSIZIONE.Esterno
                    ponte.CondizioniAlContorno(i).Temperatura = Test
                Case E_POSIZIONE.Interno
                    ponte.CondizioniAlContorno(i).Temperatura = Tint
            End Select
        Next
    End Sub
    ''' <summary>
    ''' Fills the twelve monthly climate entries of the surface check from the municipality named in
    ''' ponte.Città. If the database holds no 2013 climate data for it, the data are recalculated
    ''' and the municipality is read again. Tmin starts at 100 and returns the lowest unrounded
    ''' monthly mean temperature.
    ''' </summary>
    Public Shared Sub AggiornaDatiClimatici(ByRef ponte As PonteTermicoFEM, _
    Optional ByVal checkStazioneProvincia As Boolean = False, Optional ByRef Tmin As Double = 0)
        On Error Resume Next
        Dim _comune As New Elementi.Comune
        _comune.RetrieveFromDbSqlCE(ponte.Città.Nome, Programma.Nome_db)
        Dim datiClimaticiPresenti As Boolean
        ' Recalculation and the optional station check are attempted only when the municipality
        ' was found, that is when its ID is above 0.
        If _comune.ID > 0 Then
            datiClimaticiPresenti = Elementi.Comune.Comune_HaDatiCimatici_2013_SqlCE(ControlliStringhe.controlloStringaDaRegistrare(ponte.Città.Nome, False), Programma.Nome_db)
            If Not datiClimaticiPresenti Then
                Elementi.Comune.Comune_ForzaRicalcoloDatiClimaticiSilente_ArchivioGenerale(ControlliStringhe.controlloStringaDaRegistrare(ponte.Città.Nome, False), True)
                'leggo i nuovi dati
                _comune.RetrieveFromDbSqlCE(ponte.Città.Nome, Programma.Nome_db)
            End If
            If checkStazioneProvincia Then
                Elementi.Comune.Calcola_DatiClimaticiCompleti_2013(_comune, True)
            End If
        End If
        Tmin = 100
        Dim mese As Integer = 1
        Do
            ' Months run from 1 to 12 while the arrays are 0-based, hence mese - 1 throughout.
            With ponte.VerificaSuperficiale.DatiClimatici(mese - 1)
                .Ti = 20
                .Fii = 65
                ' Example: a monthly mean of 5.34 gives Te 5.3, and in a heating month Ti stays
                ' 20.
                .Te = Math.Round(_comune.Temperatura_MediaMensile_2013(mese - 1), 1)
                If .Te < 18 Then 'caso in cui il mese non è di riscaldamento
                    ' This condition holds only when the heating season's start month is later
                    ' than its end month, as in a season spanning the year end (start 10, end 4).
                    ' Months 5 to 9 then get Ti 18, and months inside the season keep 20.
                    If (mese < _comune.MeseINIZIALE_RISC And mese > _comune.MeseFINALE_RISC) Then
                        .Ti = 18
                    End If
                Else
                    ' When the outside temperature is 18 or above, the inside temperature is taken
                    ' equal to it.
                    .Ti = .Te
                End If
                .Fie = Math.Round(_comune.Fie_2013(mese - 1), 1)
                .n = 0.5
                Tmin = Math.Min(Tmin, _comune.Temperatura_MediaMensile_2013(mese - 1))
            End With
            mese += 1
        Loop While mese < 13
    End Sub
    ''' <summary>
    ''' Computes the area-weighted centroid of all polygons into x and y, weighting each polygon's
    ''' centroid by the area getbaricentro returns. x and y are added to, not reset, so callers must
    ''' pass them in as zero. Example: areas 2 and 1 with centroids (1,0) and (4,0) give x = (2·1 +
    ''' 1·4) / 3 = 2.
    ''' </summary>
    Public Shared Sub BaricentroPonte(ByRef ponte As PonteTermicoFEM, ByRef x As Double, ByRef y As Double)
        On Error Resume Next
        Dim sumA As Double
        Dim area As Double
        Dim centroide As Nullable(Of Point2D)

        Dim listaEliminare As New List(Of PonteTermicoFEM_Poligono)
        Dim poli As PonteTermicoFEM_Poligono
        For Each _poli As PonteTermicoFEM_Poligono In ponte.Poligoni
            poli = _poli
            centroide = poli.getbaricentro(area)
            If Double.IsNaN(centroide.Value.X) OrElse Double.IsNaN(centroide.Value.Y) OrElse Double.IsInfinity(centroide.Value.X) OrElse Double.IsInfinity(centroide.Value.Y) Then
                ' Polygons whose centroid is NaN or infinite are left out of the sums and later
                ' removed from the model.
                listaEliminare.Add(_poli) : Continue For
            End If
            x += centroide.Value.X * area
            y += centroide.Value.Y * area
            sumA += area
        Next
        ' Removal is deferred until after the For Each, so ponte.Poligoni is not changed while it
        ' is being enumerated.
        For i = 0 To listaEliminare.Count - 1
            ponte.Poligoni.Remove(listaEliminare(i))
        Next
        ' With zero total area, x and y keep the raw sums, which stay zero when the caller passed
        ' zeros.
        If sumA = 0 Then Exit Sub
        x = x / sumA
        y = y / sumA
    End Sub
    ''' <summary>
    ''' Makes nearly equal vertices of different polygons exactly equal. For each vertex, the first
    ''' vertex of every other polygon lying within 0.0001 on both axes is overwritten with its
    ''' coordinates. Example: (1.00003, 2) in a later polygon becomes (1, 2) when the earlier
    ''' polygon's vertex (1, 2) is visited first. Vertices of the same polygon are never compared.
    ''' </summary>
    Public Shared Sub SemplificaPunti(ByRef ponte As PonteTermicoFEM)
        Dim distanzax As Double
        Dim distanzay As Double
        Dim epsilon As Double = 0.0001
        For i = 0 To ponte.Poligoni.Count - 1
            For j = 0 To ponte.Poligoni(i).Punti.Count - 1

                For k = 0 To ponte.Poligoni.Count - 1
                    If i = k Then Continue For
                    For kk = 0 To ponte.Poligoni(k).Punti.Count - 1
                        distanzax = Math.Abs(ponte.Poligoni(i).Punti(j).x - ponte.Poligoni(k).Punti(kk).x)
                        distanzay = Math.Abs(ponte.Poligoni(i).Punti(j).y - ponte.Poligoni(k).Punti(kk).y)
                        If distanzax < epsilon And distanzay < epsilon Then
                            ponte.Poligoni(k).Punti(kk).x = ponte.Poligoni(i).Punti(j).x
                            ponte.Poligoni(k).Punti(kk).y = ponte.Poligoni(i).Punti(j).y
                            ' Only the first match in each other polygon is snapped for this
                            ' vertex.
                            Exit For
                        End If
                    Next
                Next
            Next
        Next
    End Sub
    ''' <summary>
    ''' Sets Codice to each polygon's 1-based position, only for empty codes unless forza is True,
    ''' then names the calculation lines through NominaLineeDiCalcolo. Example: with forza False, a
    ''' third polygon with an empty code becomes "3" while the others keep their codes.
    ''' </summary>
    Public Shared Sub NominaStrati(ByRef ponte As PonteTermicoFEM, ByVal forza As Boolean)
        On Error Resume Next

        For i = 0 To ponte.Poligoni.Count - 1
            If forza OrElse ponte.Poligoni(i).Codice = "" Then
                ponte.Poligoni(i).Codice = (i + 1).ToString
            End If
        Next
        NominaLineeDiCalcolo(ponte)
    End Sub
    ''' <summary>
    ''' Returns, as text, one more than the number of polygons with a non-empty Codice. Example:
    ''' three coded polygons and one uncoded give "4". The value is a count and is not compared with
    ''' the existing codes.
    ''' </summary>
    Public Shared Function CodiceDisponibile(ByRef ponte As PonteTermicoFEM) As String
        On Error Resume Next
        Dim sum As Integer = 1
        For i = 0 To ponte.Poligoni.Count - 1
            If ponte.Poligoni(i).Codice <> "" Then
                sum += 1
            End If
        Next
        Return sum.ToString
    End Function
    ''' <summary>
    ''' Lists group names: distinct polygon Nome values in order of first appearance, then the fixed
    ''' names below not already present. No name appears twice, and an empty Nome is kept as an
    ''' entry like any other.
    ''' </summary>
    Public Shared Function Gruppi(ByRef ponte As PonteTermicoFEM) As List(Of String)
        On Error Resume Next
        Dim _lista As New List(Of String)

        For i As Integer = 0 To ponte.Poligoni.Count - 1
            If Not _lista.Contains(ponte.Poligoni(i).Nome) Then
                _lista.Add(ponte.Poligoni(i).Nome)
            End If
        Next
        Dim tutti = New List(Of String)
        tutti.AddRange({
    "Balcone",
    "Cavedio",
    "Isolamento pilastro",
    "Isolante",
    "Muratura",
    "Pavimento",
    "Pilastro",
    "Serramento",
    "Soglia",
    "Trave",
    "Telaio",
    "Terreno"
                })
        For i = 0 To tutti.Count - 1
            If Not _lista.Contains(tutti(i)) Then
                _lista.Add(tutti(i))
            End If
        Next
        Return _lista
    End Function
    Public Shared Sub ColoraStrati(ByRef ponte As PonteTermicoFEM)
        On Error Resume Next
        ' Each polygon's fill colour is overwritten with the colour of its material's category,
        ' stored as an ARGB integer.
        For i = 0 To ponte.Poligoni.Count - 1
            ponte.Poligoni(i).Materiale.ColoreFill =
            Elementi.clCollezioneMateriali.GetColoreDaCategoria(ponte.Poligoni(i).Materiale.Categoria).ToArgb
        Next
    End Sub
    ''' <summary>
    ''' Reverses the point order of each polygon whose signed area is negative, so afterwards every
    ''' polygon has non-negative area as GetArea measures it. The same point objects are reused, so
    ''' their GUIDs and any references to them are kept.
    ''' </summary>
    Public Shared Sub OrientaPoligoni(ByRef ponte As PonteTermicoFEM)
        On Error Resume Next
        For Each poli In ponte.Poligoni
            Dim polilocal As Polygon2D = poli.getPoligono(False, False, 4)
            If polilocal.GetArea < 0 Then
                Dim nuovalista = New List(Of PonteTermicoFEM_Punto)
                For j = 0 To poli.Punti.Count - 1
                    nuovalista.Add(poli.Punti(j))
                Next
                poli.Punti.Clear()
                For j = nuovalista.Count - 1 To 0 Step -1
                    poli.Punti.Add(nuovalista(j))
                Next
            End If
        Next
    End Sub
End Class
End Namespace

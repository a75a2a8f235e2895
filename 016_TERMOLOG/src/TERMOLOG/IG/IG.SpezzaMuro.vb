' Splits wall structures of the current building level at a cut point. One routine breaks a wall
' where an endpoint of another wall meets one of its two faces, another breaks a wall at a given
' point, and both hand the cut to a routine that divides the wall's 3D IFC polygon into two
' halves. Each split moves the original wall's second endpoint to the cut, makes a Duplica copy
' whose first endpoint starts there, and adds the copy to
' pEdificio.Livelli(Livelli_LivelloCorrente).Strutture. It then regenerates codes and removes any
' piece no longer than its thickness. The IFC split must run after the endpoints move, because it
' uses the shortened wall's midpoint to decide which half each wall keeps.
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Database
Imports TERMOLOG.Archivi.GruppoCampioni
Imports TERMOLOG.Archivi.Progetto
Imports TERMOLOG.Archivi.Campioni
Imports TERMOLOG.Archivi.Indagini
Imports TERMOLOG.Archivi.Aspetto
Imports System.Math
Imports System.Data.SqlServerCe
Imports System.Data.SqlClient
Imports WW.Cad
Imports WW.Cad.Model
Imports WW.Cad.Model.Entities
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Drawing.Imaging
Imports WW.Math

Imports TERMOLOG.Variabili_Globali
Imports TERMOLOG.Strumenti

Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits System.Windows.Forms.UserControl

    ''' <summary>SpezzaMuroFromMuroSuAltroMuro
    ''' 20111004</summary>
    ''' <remarks></remarks>
    Public Sub Modifica_Pareti_SpezzaMuroFromMuroSuAltroMuro( _
    ByVal muroCheSpezza As TERMOLOG.Archivi.ElementiGrafici.Struttura, _
    ByVal muro2 As TERMOLOG.Archivi.ElementiGrafici.Struttura)
        ' 20111004

        On Error Resume Next
        ' Breaks muro2 where an endpoint of muroCheSpezza touches one of muro2's two edges, and
        ' moves that endpoint onto the edge. Every statement runs under On Error Resume Next, so a
        ' failing statement is skipped and execution carries on with the next one. deltax1/deltay1
        ' first hold the tested endpoint, then its snapped position, and in the second-edge case
        ' the offset cut point.
        Dim deltax1 As Single, deltay1 As Single


        ' Endpoint updates for the breaking wall are written through this variable, which is
        ' initialised from muroCheSpezza.
        Dim muroSpezzato2 As Archivi.ElementiGrafici.Struttura = muroCheSpezza
        ' True while Punti(0) is tested and False for Punti(1); it decides which endpoint of the
        ' breaking wall is moved onto the edge.
        Dim P1Inferiore As Boolean


        ' Infinite axis line of the breaking wall, with origin Punti(0) and direction
        ' Punti(1)−Punti(0). Snapped points are found by intersecting it with an edge line, so the
        ' endpoint slides along its own axis.
        Dim Aff1C As New WW.Math.Geometry.Line2D(muroCheSpezza.Grafica.Punti(0).X, muroCheSpezza.Grafica.Punti(0).Y, muroCheSpezza.Grafica.Punti(1).X - muroCheSpezza.Grafica.Punti(0).X, muroCheSpezza.Grafica.Punti(1).Y - muroCheSpezza.Grafica.Punti(0).Y)

        ' Each endpoint is tried in turn. Exit For after a successful split prevents a second
        ' split, while Continue For moves on to the other endpoint.
        For kke As Integer = 1 To 2 'primo punto e secondo punto del muro
            If kke = 1 Then
                deltax1 = muroCheSpezza.Grafica.Punti(0).X
                deltay1 = muroCheSpezza.Grafica.Punti(0).Y
                P1Inferiore = True
            Else
                deltax1 = muroCheSpezza.Grafica.Punti(1).X
                deltay1 = muroCheSpezza.Grafica.Punti(1).Y
                P1Inferiore = False
            End If
            With muro2
                ' Only structures of type Muro are split; any other type leaves muro2 untouched.
                If .Tipo = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Muro Then

                    Dim Aff2C As New WW.Math.Geometry.Line2D(.Grafica.Punti(0).X, .Grafica.Punti(0).Y, .Grafica.Punti(1).X - .Grafica.Punti(0).X, .Grafica.Punti(1).Y - .Grafica.Punti(0).Y)

                    ' The crossing of the two axes becomes the cut on muro2 in the first-edge
                    ' case. Parallel axes give no value, and that endpoint is skipped.
                    Dim intersezioneRetteC As WW.Math.Point2D? = Geometry.Line2D.GetIntersection(Aff2C, Aff1C)
                    If Not intersezioneRetteC.HasValue Then Continue For
                    Dim puntoIntersezioneRetteC As WW.Math.Point2D = intersezioneRetteC.Value

                    'RETTE INCIDENTI
                    '-IN LINEA RETTA TRO I MURI
                    Dim p11C As WW.Math.Point2D
                    Dim p12C As WW.Math.Point2D
                    Dim p21C As WW.Math.Point2D
                    Dim p22C As WW.Math.Point2D

                    Dim x1 As Single, y1 As Single
                    Dim x2 As Single, y2 As Single

                    Dim Es As Single

                    ' GetVertex fills two point pairs. The pair p11C–p12C is tested first, and
                    ' p21C–p22C is tested below with a thickness offset.
                    .GetVertex(p11C, p12C, p21C, p22C)
                    x1 = p11C.X
                    y1 = p11C.Y
                    x2 = p12C.X
                    y2 = p12C.Y

                    ' An endpoint within 0.01 on both axes of either end of the edge skips this
                    ' endpoint completely, including the second-edge test.
                    If Abs(x1 - deltax1) < 0.01 And Abs(y1 - deltay1) < 0.01 Then Continue For
                    If Abs(x2 - deltax1) < 0.01 And Abs(y2 - deltay1) < 0.01 Then Continue For
                    '  x2  (x1-x)(x2-x)
                    '  y2  (y1-y)(y2-y)

                    If (deltax1 - x1) * (deltax1 - x2) <= 0 And (deltay1 - y1) * (deltay1 - y2) <= 0 Or (deltax1 - x1) * (deltax1 - x2) <= 0 And Abs(y2 - y1) < 0.0001 Or (deltay1 - y1) * (deltay1 - y2) < 0 And Abs(x2 - x1) <= 0.0001 Then
                        ' Reached only when the bounding test passed. A product (d−x1)(d−x2) ≤ 0
                        ' means d lies between x1 and x2, so for an edge x from 0 to 4, a point at
                        ' x=1 gives 1·(−3) = −3 and is accepted. Horizontal edges (|y2−y1| <
                        ' 0.0001) need only the x range, and vertical edges need y strictly
                        ' inside.
                        Dim rettaC As New WW.Math.Geometry.Line2D(x1, y1, x2 - x1, y2 - y1)
                        Dim DistanzaC As Single = rettaC.GetDistance(New WW.Math.Point2D(deltax1, deltay1))
                        ' Only an endpoint within 0.05 of the edge line counts as touching it.
                        If DistanzaC <= 0.05 Then
                            Undo_Push(True)

                            ' Snaps the endpoint onto the edge along the breaking wall's axis. For
                            ' example, an axis from (1,−2) to (1,−0.03) meeting the edge y=0 gives
                            ' the snapped point (1,0).
                            Dim puntoIntersezioneC As WW.Math.Point2D = Geometry.Line2D.GetIntersection(rettaC, Aff1C).Value
                            deltax1 = puntoIntersezioneC.X
                            deltay1 = puntoIntersezioneC.Y

                            ' The copy becomes the second piece of muro2. Once its Punti(0) is set
                            ' to the cut, it runs from the cut to muro2's existing Punti(1).
                            Dim muro3 As Archivi.ElementiGrafici.Struttura = .Duplica


                            ' Splits only when muro2's end is more than 0.01 from the axis
                            ' crossing on some axis. Otherwise control falls through to the
                            ' second-edge test.
                            If Abs(.Grafica.Punti(1).X - puntoIntersezioneRetteC.X) > 0.01 Or Abs(.Grafica.Punti(1).Y - puntoIntersezioneRetteC.Y) > 0.01 Then
                                Dim distanza = Math.Pow(.Grafica.Punti(0).X - deltax1, 2) + Math.Pow(.Grafica.Punti(0).Y - deltay1, 2)
                                distanza = Math.Sqrt(distanza)
                                ' A snapped point within 0.01 of muro2's start would leave nothing
                                ' to cut off, so the other endpoint is tried instead.
                                If distanza < 0.01 Then Continue For

                                ' muro2 now ends at the axis crossing and muro3 starts there, so
                                ' the two pieces share the cut point.
                                .Grafica.Punti(1) = New PointF(puntoIntersezioneRetteC.X, puntoIntersezioneRetteC.Y)

                                muro3.Grafica.Punti(0) = New PointF(puntoIntersezioneRetteC.X, puntoIntersezioneRetteC.Y)

                                ' Must follow the endpoint changes, because the polygon split
                                ' compares the halves with the midpoint of muro2's shortened axis.
                                Modifica_Pareti_SpezzaMuro_PoligonoIFC(puntoIntersezioneRetteC.X, puntoIntersezioneRetteC.Y, muro2, muro3)

                                pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.EliminaFinestreInutili(muro2.GUID, muro3.GUID, puntoIntersezioneRetteC.X, puntoIntersezioneRetteC.Y)

                                ' The new piece joins the current level before codes are
                                ' regenerated for the collection.
                                pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Add(muro3)
                                pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.GeneraCodice()

                                ' Gamma and beta are recalculated for the new piece only.
                                muro3.CalcolaGamma()
                                muro3.CalcolaBeta(True)

                                ' CANCELLA MURI INGLOBATI----------------------------------
                                If P1Inferiore Then
                                    ' The tested endpoint of the breaking wall goes to the snapped
                                    ' edge point, not to the axis crossing used to cut muro2.
                                    muroSpezzato2.Grafica.Punti(0) = New PointF(deltax1, deltay1)
                                Else
                                    muroSpezzato2.Grafica.Punti(1) = New PointF(deltax1, deltay1)
                                End If

                                ' A piece shorter than its thickness, or within 0.01 of it, is
                                ' removed. With thickness 0.30, a length of 0.305 is removed
                                ' (difference 0.005) and a length of 0.32 is kept.
                                If muro2.Grafica.Lunghezza < muro2.Spessore Or Abs(muro2.Grafica.Lunghezza - muro2.Spessore) < 0.01 Then
                                    pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Remove(muro2)
                                End If

                                If muro3.Grafica.Lunghezza < muro3.Spessore Or Abs(muro3.Grafica.Lunghezza - muro3.Spessore) < 0.01 Then
                                    pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Remove(muro3)
                                End If
                                '-----------------------------------------------------------
                                Exit For
                            End If
                        End If
                    End If

                    ' Thickness of muro2, used to shift the cut away from the second edge
                    ' according to the alignment.
                    Es = .Spessore


                    x1 = p21C.X
                    y1 = p21C.Y
                    x2 = p22C.X
                    y2 = p22C.Y

                    ' Same end-coincidence rule as for the first edge: touching either end skips
                    ' this endpoint.
                    If Abs(x1 - deltax1) < 0.01 And Abs(y1 - deltay1) < 0.01 Then Continue For
                    If Abs(x2 - deltax1) < 0.01 And Abs(y2 - deltay1) < 0.01 Then Continue For
                    '  x2  (x1-x)(x2-x)
                    '  y2  (y1-y)(y2-y)

                    If (deltax1 - x1) * (deltax1 - x2) <= 0 And (deltay1 - y1) * (deltay1 - y2) <= 0 Or (deltax1 - x1) * (deltax1 - x2) <= 0 And Abs(y2 - y1) < 0.0001 Or (deltay1 - y1) * (deltay1 - y2) < 0 And Abs(x2 - x1) <= 0.0001 Then
                        ' Same bounding test and 0.05 distance rule as for the first edge, applied
                        ' to p21C–p22C.
                        Dim rettaC As New WW.Math.Geometry.Line2D(x1, y1, x2 - x1, y2 - y1)
                        Dim DistanzaC As Single = rettaC.GetDistance(New WW.Math.Point2D(deltax1, deltay1))
                        If DistanzaC <= 0.05 Then
                            Undo_Push(True)

                            ' The breaking wall's endpoint is moved to this snapped point before
                            ' the offset is applied. As a result, it touches the face while muro2
                            ' is cut at the offset point.
                            Dim puntoIntersezioneC As WW.Math.Point2D = Geometry.Line2D.GetIntersection(rettaC, Aff1C).Value
                            deltax1 = puntoIntersezioneC.X
                            deltay1 = puntoIntersezioneC.Y

                            If P1Inferiore Then
                                muroSpezzato2.Grafica.Punti(0) = New PointF(deltax1, deltay1)
                            Else
                                muroSpezzato2.Grafica.Punti(1) = New PointF(deltax1, deltay1)
                            End If

                            Dim muro3 As Archivi.ElementiGrafici.Struttura = .Duplica

                            Dim vsnx As Single
                            Dim vsny As Single

                            ' Input_GetVersoreNormale writes a normal of this edge into vsnx and
                            ' vsny. Only its x component is negated to get the direction stepped
                            ' back along.
                            Call Input_GetVersoreNormale(x1, y1, x2, y2, vsnx, vsny)
                            vsnx = -vsnx

                            ' Esterno cuts at the edge point, Interno shifts by the full thickness
                            ' and Centrato by half. With thickness 0.30, adjusted normal (0,1) and
                            ' edge point (2,5), Interno gives (2,4.70) and Centrato gives
                            ' (2,4.85).
                            Select Case .Allineamento

                                Case Archivi.ElementiGrafici.Struttura.E_TIPO_ALLINEAMENTO.Esterno

                                Case Archivi.ElementiGrafici.Struttura.E_TIPO_ALLINEAMENTO.Interno
                                    deltax1 = deltax1 - vsnx * Es
                                    deltay1 = deltay1 - vsny * Es

                                Case Archivi.ElementiGrafici.Struttura.E_TIPO_ALLINEAMENTO.Centrato
                                    deltax1 = deltax1 - vsnx * Es / 2
                                    deltay1 = deltay1 - vsny * Es / 2

                            End Select

                            ' If the shifted cut is within 0.01 of muro2's start, this endpoint is
                            ' abandoned. The breaking wall's endpoint has already been moved at
                            ' this point.
                            Dim distanza = Math.Pow(.Grafica.Punti(0).X - deltax1, 2) + Math.Pow(.Grafica.Punti(0).Y - deltay1, 2)
                            distanza = Math.Sqrt(distanza)
                            If distanza < 0.01 Then Continue For

                            ' No check here whether Punti(1) already sits at the cut; muro2 is
                            ' shortened to the shifted point and muro3 starts from it.
                            .Grafica.Punti(1) = New PointF(deltax1, deltay1)

                            muro3.Grafica.Punti(0) = New PointF(deltax1, deltay1)

                            ' The IFC polygon is divided at the shifted point, matching the new
                            ' axis endpoints.
                            Modifica_Pareti_SpezzaMuro_PoligonoIFC(deltax1, deltay1, muro2, muro3)

                            pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.EliminaFinestreInutili(.GUID, muro3.GUID, puntoIntersezioneRetteC.X, puntoIntersezioneRetteC.Y)

                            pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Add(muro3)
                            pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.GeneraCodice()

                            ' Same removal rule as the first-edge case, checked on muro2 through
                            ' the With block and on the copy.
                            If .Grafica.Lunghezza < .Spessore Or Abs(.Grafica.Lunghezza - .Spessore) < 0.01 Then
                                pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Remove(muro2)
                            End If

                            If muro3.Grafica.Lunghezza < muro3.Spessore Or Abs(muro3.Grafica.Lunghezza - muro3.Spessore) < 0.01 Then
                                pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Remove(muro3)
                            End If

                            ' After one split, the other endpoint of the breaking wall is not
                            ' tested.
                            Exit For
                        End If
                    End If
                End If
            End With
        Next
    End Sub

    ''' <summary>Spezza la struttura poligonoIFC della struttura passata come variabile in due parti scegliendo la parte più vicina al punto x y 
    ''' 20110109</summary>
    ''' <remarks></remarks>
    Public Sub Modifica_Pareti_SpezzaMuro_PoligonoIFC( _
    ByVal x As Single, _
    ByVal y As Single, _
    ByVal muroDaSpezzare As Archivi.ElementiGrafici.Struttura, _
    ByVal muroSpezzato As Archivi.ElementiGrafici.Struttura)

        '20110109

        On Error Resume Next

        ' Replaces the IFC polygons of both walls with the two halves obtained by cutting
        ' muroDaSpezzare's polygon with a plane through (x,y). Nothing changes when that polygon
        ' is Nothing or empty. muroSpezzato's previous polygon is cleared, not merged.
        If Not muroDaSpezzare.Grafica.PoligonoIFC Is Nothing Then
            If muroDaSpezzare.Grafica.PoligonoIFC.Count > 0 Then
                Dim muro1X1 As Double = muroDaSpezzare.Grafica.Punti(0).X
                Dim muro1Y1 As Double = muroDaSpezzare.Grafica.Punti(0).Y
                Dim muro1X2 As Double = muroDaSpezzare.Grafica.Punti(1).X
                Dim muro1Y2 As Double = muroDaSpezzare.Grafica.Punti(1).Y

                ' normal1 = z × axis = (−dy, dx, 0), scaled to unit length: a horizontal direction
                ' perpendicular to the wall in plan. For an axis (4,0,0), this gives (0,4,0),
                ' normalised to (0,1,0).
                Dim wall1 As devDept.Geometry.Vector3D = New devDept.Geometry.Vector3D(muro1X2 - muro1X1, muro1Y2 - muro1Y1, 0)
                Dim zVector1 As devDept.Geometry.Vector3D = New devDept.Geometry.Vector3D(0, 0, 1)
                Dim normal1 As devDept.Geometry.Vector3D = devDept.Geometry.Vector3D.Cross(zVector1, wall1)
                normal1.Normalize()

                Dim CoordVertical As New List(Of devDept.Geometry.Point3D)

                'trovo la minima coord Z 
                Dim minZ As Double = Double.MaxValue
                ' Finds the lowest Z so the polygon can be lowered to start at z=0. minZ is added
                ' back to every vertex read from the cut halves.
                For i = 0 To muroDaSpezzare.Grafica.PoligonoIFC.Count - 1
                    Dim point As WW.Math.Point3D = muroDaSpezzare.Grafica.PoligonoIFC.Item(i)
                    minZ = Math.Min(minZ, point.Z)
                Next

                For i = 0 To muroDaSpezzare.Grafica.PoligonoIFC.Count - 1
                    Dim point As WW.Math.Point3D = muroDaSpezzare.Grafica.PoligonoIFC.Item(i)
                    CoordVertical.Add(New devDept.Geometry.Point3D(point.X, point.Y, point.Z - minZ))
                Next

                Dim empty As Double = 0.0001

                ' Builds a solid from the lowered polygon with normal1 scaled to 0.01. The clone
                ' taken next, before any cut, gives the second half its own uncut copy.
                Dim extrudedSolid As devDept.Eyeshot.Entities.Solid = Tred_GetSolido(CoordVertical.ToArray, normal1 * 0.01, 0)

                'Creo primo extruded solid
                Dim extrudedSolid1 As devDept.Eyeshot.Entities.Solid = extrudedSolid.Clone

                ' Plane of the polygon itself. It is used to section each cut solid back into a
                ' flat contour, and as the base of the cutting plane.
                Dim planZ As devDept.Geometry.Plane = TryCast(Tred_GetRegion(CoordVertical.ToArray), devDept.Eyeshot.Entities.PlanarEntity).Plane



                ' Cutting plane: a copy of the polygon plane moved to (x,y,0) and turned a quarter
                ' turn about the vertical axis through that point.
                Dim TAG2 As devDept.Geometry.Plane = planZ.Clone
                TAG2.Origin = New devDept.Geometry.Point3D(x, y, 0)
                TAG2.Rotate(Math.PI / 2, New devDept.Geometry.Vector3D(0, 0, 1), New devDept.Geometry.Point3D(x, y, 0))

                Dim newPoly1 As Geometry.Polygon3D = New Geometry.Polygon3D()
                ' If the plane misses the solid, newPoly1 stays empty.
                If extrudedSolid.CutBy(TAG2) <> devDept.Eyeshot.booleanFailureType.NoIntersections Then
                    'Waiting for a validated solid implementation in e... to remove the following hack.
                    Dim mesh As devDept.Eyeshot.Entities.Mesh = extrudedSolid.ConvertToMesh(True)
                    ' The cut solid is turned into a mesh and sectioned with the polygon plane.
                    ' The first LinearPath found supplies the new contour.
                    Dim secs As devDept.Eyeshot.Entities.ICurve() = mesh.Section(planZ.Equation, Nothing)
                    For i As Integer = 0 To secs.Length - 1
                        Dim lp As devDept.Eyeshot.Entities.LinearPath = TryCast(secs(i), devDept.Eyeshot.Entities.LinearPath)
                        ' Vertices are copied up to index Length−2, so the path's last vertex is
                        ' left out.
                        If lp IsNot Nothing Then
                            ' Add the points of the first contour.
                            For j As Integer = 0 To lp.Vertices.Length - 2
                                ' Adding translated points to reset the z coordinate to the original position.
                                newPoly1.Add(New WW.Math.Point3D(lp.Vertices(j).X, lp.Vertices(j).Y, lp.Vertices(j).Z + minZ))
                            Next
                            ' Only the first LinearPath contour is used; any further sections are
                            ' ignored.
                            Exit For
                        End If
                    Next
                End If


                'CREA SECONDO SOLID
                Dim newPoly2 As Geometry.Polygon3D = New Geometry.Polygon3D()
                ' Flipping the plane makes the second cut keep the part on the opposite side.
                TAG2.Flip()
                If extrudedSolid1.CutBy(TAG2) <> devDept.Eyeshot.booleanFailureType.NoIntersections Then
                    'Waiting for a validated solid implementation in e... to remove the following hack.
                    Dim mesh As devDept.Eyeshot.Entities.Mesh = extrudedSolid1.ConvertToMesh(True)
                    Dim secs As devDept.Eyeshot.Entities.ICurve() = mesh.Section(planZ.Equation, Nothing)
                    For i As Integer = 0 To secs.Length - 1
                        Dim lp As devDept.Eyeshot.Entities.LinearPath = TryCast(secs(i), devDept.Eyeshot.Entities.LinearPath)
                        If lp IsNot Nothing Then
                            ' Add the points of the first contour.
                            For j As Integer = 0 To lp.Vertices.Length - 2
                                ' Adding translated points to reset the z coordinate to the original position.
                                newPoly2.Add(New WW.Math.Point3D(lp.Vertices(j).X, lp.Vertices(j).Y, lp.Vertices(j).Z + minZ))
                            Next
                            Exit For
                        End If
                    Next
                End If


                ' Midpoint of the wall axis. Callers have already moved Punti(1) to the cut, so it
                ' lies on the shortened part. For a wall that spanned 0–10 on x and was cut at 4,
                ' the midpoint is (2,0).
                Dim centroide As PointF = New PointF((muroDaSpezzare.Grafica.Punti(0).X + muroDaSpezzare.Grafica.Punti(1).X) / 2, (muroDaSpezzare.Grafica.Punti(0).Y + muroDaSpezzare.Grafica.Punti(1).Y) / 2)


                ' Select Case True takes the first Case that is True. The half whose centroid is
                ' nearer in squared distance goes to muroDaSpezzare. In the example, centroids at
                ' x=2 and x=7 give 0 versus 25, so newPoly1 stays. A tie falls to Case Else, which
                ' assigns newPoly2.
                Select Case True
                    Case Math.Pow(centroide.X - newPoly1.GetCentroid().Value.X, 2) + Math.Pow(centroide.Y - newPoly1.GetCentroid().Value.Y, 2) < Math.Pow(centroide.X - newPoly2.GetCentroid().Value.X, 2) + Math.Pow(centroide.Y - newPoly2.GetCentroid().Value.Y, 2)
                        muroDaSpezzare.Grafica.PoligonoIFC.Clear()
                        muroDaSpezzare.Grafica.PoligonoIFC.AddRange(newPoly1.ToArray)
                        muroSpezzato.Grafica.PoligonoIFC.Clear()
                        muroSpezzato.Grafica.PoligonoIFC.AddRange(newPoly2.ToArray)

                    Case Else
                        muroDaSpezzare.Grafica.PoligonoIFC.Clear()
                        muroDaSpezzare.Grafica.PoligonoIFC.AddRange(newPoly2.ToArray)
                        muroSpezzato.Grafica.PoligonoIFC.Clear()
                        muroSpezzato.Grafica.PoligonoIFC.AddRange(newPoly1.ToArray)

                End Select
            End If
        End If
    End Sub

    ''' <summary>SpezzaParete ( estremo di una p contro un punto dell'asse di un'altra )
    ''' 20111224</summary>
    ''' <remarks></remarks>
    Public Sub Modifica_Pareti_Spezza_PareteAtP( _
    ByVal x As Single, _
    ByVal y As Single, _
    ByVal muroDaSpezzare As Archivi.ElementiGrafici.Struttura, _
    ByVal avverti As Boolean, _
    Optional ByVal SopprimiUndo As Boolean = False)
        ' 20111224

        On Error Resume Next

        ' Splits muroDaSpezzare at (x,y) when the point touches one of its two edges within 0.05.
        ' On the first edge the cut is at the point; on the second it is offset by the alignment.
        ' Selezione_SelezionaTutto is called with False before any change. After a split, only the
        ' two pieces are flagged Selezionata around helper_CalcolaIntersezioniFraMuri, and errors
        ' are resumed as in the other routines.
        Selezione_SelezionaTutto(False)

        Dim deltax1 As Single, deltay1 As Single


        Dim AffMurDaSpezzC As New WW.Math.Geometry.Line2D(muroDaSpezzare.Grafica.Punti(0).X, muroDaSpezzare.Grafica.Punti(0).Y, muroDaSpezzare.Grafica.Punti(1).X - muroDaSpezzare.Grafica.Punti(0).X, muroDaSpezzare.Grafica.Punti(1).Y - muroDaSpezzare.Grafica.Punti(0).Y)

        ' Structures that are not Muro skip every test and reach the final message when avverti is
        ' True.
        If muroDaSpezzare.Tipo = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Muro Then

            '-IN LINEA RETTA TRO I MURI
            Dim p11C As WW.Math.Point2D
            Dim p12C As WW.Math.Point2D
            Dim p21C As WW.Math.Point2D
            Dim p22C As WW.Math.Point2D
            Dim x1 As Single, y1 As Single
            Dim x2 As Single, y2 As Single

            Dim Es As Single

            ' GetVertex gives the same two point pairs used by the wall-on-wall routine; p11C–p12C
            ' is tested first.
            muroDaSpezzare.GetVertex(p11C, p12C, p21C, p22C)
            x1 = p11C.X
            y1 = p11C.Y
            x2 = p12C.X
            y2 = p12C.Y

            ' A point within 0.01 of an edge end exits with no split and no message, even when
            ' avverti is True.
            If Abs(x1 - x) < 0.01 And Abs(y1 - y) < 0.01 Then Exit Sub 'E è dentro un estremo
            If Abs(x2 - x) < 0.01 And Abs(y2 - y) < 0.01 Then Exit Sub 'E è dentro un estremo

            ' Same bounding test as in the wall-on-wall routine: the point must lie inside the
            ' edge's range, with the special cases for horizontal and vertical edges.
            If (x - x1) * (x - x2) <= 0 And (y - y1) * (y - y2) <= 0 Or (x - x1) * (x - x2) <= 0 And Abs(y2 - y1) < 0.0001 Or (y - y1) * (y - y2) < 0 And Abs(x2 - x1) <= 0.0001 Then
                Dim rettaC As New WW.Math.Geometry.Line2D(x1, y1, x2 - x1, y2 - y1)
                Dim DistanzaC As Single = rettaC.GetDistance(New WW.Math.Point2D(x, y))

                If DistanzaC <= 0.05 Then
                    ' SopprimiUndo lets a caller skip Undo_Push.
                    If Not SopprimiUndo Then Undo_Push(True)

                    Dim muroSpezzato2 As Archivi.ElementiGrafici.Struttura = muroDaSpezzare.Duplica

                    ' Splits only if the wall's end is not already at (x,y). Otherwise control
                    ' falls through to the second edge.
                    If Abs(muroDaSpezzare.Grafica.Punti(1).X - x) > 0.01 Or Abs(muroDaSpezzare.Grafica.Punti(1).Y - y) > 0.01 Then

                        ' Here the cut is (x,y) itself, not a projection onto the edge, so it may
                        ' sit up to 0.05 off the edge line.
                        muroDaSpezzare.Grafica.Punti(1) = New PointF(x, y)
                        muroSpezzato2.Grafica.Punti(0) = New PointF(x, y)

                        ' Runs after both endpoints are set, as the polygon split requires.
                        Modifica_Pareti_SpezzaMuro_PoligonoIFC(x, y, muroDaSpezzare, muroSpezzato2)

                        'Pulisce le finestre lasciate distro ai muri eliminati...
                        pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture.EliminaFinestreInutili(muroDaSpezzare.GUID, muroSpezzato2.GUID, x, y)

                        pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Add(muroSpezzato2)
                        pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.GeneraCodice()

                        'CANCELLA MURI INGLOBATI----------------------------------
                        If muroDaSpezzare.Grafica.Lunghezza < muroDaSpezzare.Spessore Or Abs(muroDaSpezzare.Grafica.Lunghezza() - muroDaSpezzare.Spessore) < 0.01 Then
                            pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Remove(muroDaSpezzare)
                        End If

                        If muroSpezzato2.Grafica.Lunghezza < muroSpezzato2.Spessore Or Abs(muroSpezzato2.Grafica.Lunghezza() - muroSpezzato2.Spessore) < 0.01 Then
                            pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Remove(muroSpezzato2)
                        End If
                        '-----------------------------------------------------------

                        '---- Aggiorna la gamma di colori della struttura...
                        muroSpezzato2.CalcolaGamma()
                        ' Gamma and beta are recalculated for the new piece; the shortened
                        ' original is not recalculated here.
                        muroSpezzato2.CalcolaBeta(True)

                        'segna come selezionate le strutture "toccate" per cambiare i colori
                        muroDaSpezzare.Grafica.Selezionata = True
                        ' The pieces are flagged only for the helper_CalcolaIntersezioniFraMuri
                        ' call and unflagged right after it.
                        muroSpezzato2.Grafica.Selezionata = True
                        'calcola intersezioni tre muri degli editati
                        helper_CalcolaIntersezioniFraMuri(True, -1)

                        muroDaSpezzare.Grafica.Selezionata = False
                        muroSpezzato2.Grafica.Selezionata = False

                        ' Each success path ends with Aggiorna(False) and Exit Sub. The final
                        ' message is therefore reached only when no edge accepted the point.
                        Me.Aggiorna(False)

                        Exit Sub

                    End If
                End If
            End If



            ' Thickness used to shift the cut away from the second edge, as in the wall-on-wall
            ' routine.
            Es = muroDaSpezzare.Spessore

            x1 = p21C.X
            y1 = p21C.Y
            x2 = p22C.X
            y2 = p22C.Y

            ' Touching an end of the second edge also exits silently.
            If Abs(x1 - x) < 0.01 And Abs(y1 - y) < 0.01 Then Exit Sub
            If Abs(x2 - x) < 0.01 And Abs(y2 - y) < 0.01 Then Exit Sub
            '  x2  (x1-x)(x2-x)
            '  y2  (y1-y)(y2-y)

            If (x - x1) * (x - x2) <= 0 And (y - y1) * (y - y2) <= 0 Or (x - x1) * (x - x2) <= 0 And Abs(y2 - y1) < 0.0001 Or (y - y1) * (y - y2) < 0 And Abs(x2 - x1) <= 0.0001 Then
                Dim rettaC As New WW.Math.Geometry.Line2D(x1, y1, x2 - x1, y2 - y1)
                Dim DistanzaC As Single = rettaC.GetDistance(New WW.Math.Point2D(x, y))
                If DistanzaC <= 0.05 Then
                    If Not SopprimiUndo Then Undo_Push(True)

                    Dim muroSpezzato2 As Archivi.ElementiGrafici.Struttura = muroDaSpezzare.Duplica

                    Dim vsnx As Single
                    Dim vsny As Single

                    ' Same normal and x negation as the wall-on-wall routine, so both routines
                    ' offset the cut the same way for each alignment.
                    Call Input_GetVersoreNormale(x1, y1, x2, y2, vsnx, vsny)
                    vsnx = -vsnx

                    Select Case muroDaSpezzare.Allineamento

                        Case Archivi.ElementiGrafici.Struttura.E_TIPO_ALLINEAMENTO.Esterno

                        Case Archivi.ElementiGrafici.Struttura.E_TIPO_ALLINEAMENTO.Interno
                            ' The x and y parameters themselves are shifted. The shifted point is
                            ' then used for the split, the IFC polygon and the window cleanup.
                            x = x - vsnx * Es
                            y = y - vsny * Es

                        Case Archivi.ElementiGrafici.Struttura.E_TIPO_ALLINEAMENTO.Centrato
                            x = x - vsnx * Es / 2
                            y = y - vsny * Es / 2

                    End Select

                    muroDaSpezzare.Grafica.Punti(1) = New PointF(x, y)
                    muroSpezzato2.Grafica.Punti(0) = New PointF(x, y)

                    Modifica_Pareti_SpezzaMuro_PoligonoIFC(x, y, muroDaSpezzare, muroSpezzato2)

                    'Pulisce le finestre lasciate distro ai muri eliminati...
                    pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.EliminaFinestreInutili(muroDaSpezzare.GUID, muroSpezzato2.GUID, x, y)

                    pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Add(muroSpezzato2)
                    pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.GeneraCodice()

                    'CANCELLA MURI INGLOBATI----------------------------------
                    If muroDaSpezzare.Grafica.Lunghezza < muroDaSpezzare.Spessore Or Abs(muroDaSpezzare.Grafica.Lunghezza - muroDaSpezzare.Spessore) < 0.01 Then
                        pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Remove(muroDaSpezzare)
                    End If

                    If muroSpezzato2.Grafica.Lunghezza < muroSpezzato2.Spessore Or Abs(muroSpezzato2.Grafica.Lunghezza - muroSpezzato2.Spessore) < 0.01 Then
                        pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Remove(muroSpezzato2)
                    End If
                    '-----------------------------------------------------------              

                    'segna come selezionate le strutture "toccate" per cambiare i colori
                    muroDaSpezzare.Grafica.Selezionata = True
                    muroSpezzato2.Grafica.Selezionata = True
                    'calcola intersezioni tre muri degli editati
                    helper_CalcolaIntersezioniFraMuri(True, -1)

                    muroDaSpezzare.Grafica.Selezionata = False
                    muroSpezzato2.Grafica.Selezionata = False

                    Me.Aggiorna(False)
                    Exit Sub
                End If
            End If
        End If

        ' Shown only when the caller passes avverti = True.
        If avverti Then MsgBox(My.Resources.Nessuna_intersezione)


    End Sub

    ''' <summary>IG Kill Struttura
    ''' 20130402</summary>
    ''' <remarks></remarks>
    Public Sub IG_Kill_Struttura(ByVal guid As String)
        '20130402

        On Error Resume Next

        ' Walks the current level's structures from last to first and removes the first one met
        ' whose GUID equals guid. With duplicate GUIDs only the highest index goes, and no match
        ' leaves the collection unchanged.
        For i As Integer = pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Count - 1 To 0 Step -1
            If pEdificio.Livelli(Livelli_LivelloCorrente).Strutture(i).GUID = guid Then
                pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.RemoveAt(i)
                Exit For
            End If
        Next

    End Sub

End Class
End Namespace

' Builds gbXML geometry elements for building parts modelled as Eyeshot solids, and reads gbXML
' polygons back. Outlines come from slicing a solid with a plane through the centre of its
' bounding box, oriented by the part's normal; the start point of each section curve becomes one
' polygon vertex. Those vertex lists then become PolyLoop, PlanarGeometry, RectangularGeometry and
' Opening elements. For floors, ceilings and roofs, the openings stored under the part's GUID in
' the IG instance's apertureGBXML are used to drop the hole's curves from the host outline. Most
' functions run under On Error Resume Next, so a failing statement is skipped and execution goes
' on with whatever values were already set.
Option Strict Off
Option Explicit On

Imports WW.Math
Imports WW.Math.Geometry
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Archivi.Punto3D
Imports TERMOLOG.Archivi

Namespace TERMOLOG.IG
Partial Public Class Helper_gbXML

    ''' <summary>
    ''' Items and ItemsElementName are parallel arrays, so each index must hold an item and the tag
    ''' for that item's kind. Openings get three entries: the anchor point, Height from H and Width
    ''' from Lunghezza. Other parts get five entries: Azimuth from Gamma, Tilt from Beta, the point,
    ''' Height and Width.
    ''' </summary>
    Private Shared Function gbXML_GeneraRectangularGeometry(ByVal entityData As Struttura, ByVal punto As devDept.Geometry.Point3D, Optional ByVal apertura As Boolean = False, Optional ByVal isAggettoVerticale As Boolean = False, Optional ByVal isAggettoOrizzontale As Boolean = False) As GB_XML.RectangularGeometry

        On Error Resume Next

        Dim rectGeo As New GB_XML.RectangularGeometry

        If apertura Then

            ' ReDim to upper bound 2 gives three slots, indices 0 to 2.
            ReDim rectGeo.Items(2)
            ReDim rectGeo.ItemsElementName(2)

            rectGeo.Items(0) = gbXML_GeneraCartesianPoint(CSng(punto.X), CSng(punto.Y), CSng(punto.Z))
            rectGeo.ItemsElementName(0) = GB_XML.ItemsChoiceType4.CartesianPoint

            Dim h As New GB_XML.Height
            h.unit = GB_XML.lengthUnitEnum.Meters
            h.unitSpecified = True
            h.Value = CDec(entityData.H)
            rectGeo.Items(1) = h
            rectGeo.ItemsElementName(1) = GB_XML.ItemsChoiceType4.Height

            Dim w As New GB_XML.Width
            w.unit = GB_XML.lengthUnitEnum.Meters
            w.unitSpecified = True
            w.Value = CDec(entityData.Lunghezza)
            rectGeo.Items(2) = w
            rectGeo.ItemsElementName(2) = GB_XML.ItemsChoiceType4.Width


        Else

            ' Upper bound 4 gives the five slots used by the azimuth, tilt, point, height and
            ' width entries below.
            ReDim rectGeo.Items(4)
            ReDim rectGeo.ItemsElementName(4)

            rectGeo.Items(0) = entityData.Gamma
            rectGeo.ItemsElementName(0) = GB_XML.ItemsChoiceType4.Azimuth

            rectGeo.Items(1) = entityData.Beta
            rectGeo.ItemsElementName(1) = GB_XML.ItemsChoiceType4.Tilt

            rectGeo.Items(2) = gbXML_GeneraCartesianPoint(CSng(punto.X), CSng(punto.Y), CSng(punto.Z))
            rectGeo.ItemsElementName(2) = GB_XML.ItemsChoiceType4.CartesianPoint

            Dim h As New GB_XML.Height
            ' For a horizontal overhang, its thickness is written as the height.
            If isAggettoOrizzontale Then
                h.Value = CDec(entityData.Spessore)
            Else
                h.Value = CDec(entityData.Altezza)
            End If

            rectGeo.Items(3) = h
            rectGeo.ItemsElementName(3) = GB_XML.ItemsChoiceType4.Height

            Dim w As New GB_XML.Width
            ' For a vertical overhang, its thickness is written as the width instead of Larghezza.
            If isAggettoVerticale Then
                w.Value = CDec(entityData.Spessore)
            Else
                w.Value = CDec(entityData.Larghezza)
            End If

            rectGeo.Items(4) = w
            rectGeo.ItemsElementName(4) = GB_XML.ItemsChoiceType4.Width


        End If

        Return rectGeo

    End Function

    ''' <summary>
    ''' Picks a section normal for the part, cuts the solid at its box centre and turns the section
    ''' into vertices. Floors, ceilings, roofs and overhangs use every curve start point, minus
    ''' those shared with registered openings. Walls are filtered by dammiPuntiPoligonoSenzaBuco. If
    ''' no branch below matches, the normal stays the zero vector.
    ''' </summary>
    Private Shared Function gbXML_generaPunti(ByVal ent As Entity, ByVal istanzaIG As IG, Optional ByVal isAggettoVerticale As Boolean = False, Optional ByVal isAggettoOrizzontale As Boolean = False) As List(Of devDept.Geometry.Point3D)

        On Error Resume Next

        Dim entityData As Struttura = ent.EntityData
        Dim solido = DirectCast(ent, Solid)

        Dim centerZ As Double = 0
        Dim centerX As Double = 0
        Dim centerY As Double = 0

        Dim normal As New WW.Math.Vector3D()
        If entityData.IsParete Or isAggettoVerticale Then
            ' The wall's outward direction is flattened to the XY plane (Z = 0), so the cutting
            ' plane is vertical.
            normal = New WW.Math.Vector3D(entityData.VersoreEsterno.X, entityData.VersoreEsterno.Y, 0)
        ElseIf entityData.IsPavimento() Or isAggettoOrizzontale Then
            normal = New WW.Math.Vector3D(0, 0, 1)
        ElseIf entityData.IsSoffitto Then
            normal = New WW.Math.Vector3D(0, 0, 1)
        ElseIf entityData.IsCopertura Then

            ' The roof normal is the cross product of (last point − first point) and (second point
            ' − first point) from GetPiano3D. This needs at least two points, and the operand
            ' order sets which way the normal faces.
            Dim listaPts = entityData.Grafica.GetPiano3D

            Dim vector1 = New WW.Math.Vector3D(listaPts(1).X - listaPts(0).X, listaPts(1).Y - listaPts(0).Y, listaPts(1).Z - listaPts(0).Z)
            Dim vector2 = New WW.Math.Vector3D(listaPts(listaPts.Count - 1).X - listaPts(0).X,
                                               listaPts(listaPts.Count - 1).Y - listaPts(0).Y,
                                               listaPts(listaPts.Count - 1).Z - listaPts(0).Z)

            Dim Vt As WW.Math.Vector3D = WW.Math.Vector3D.CrossProduct(vector2, vector1)

            Dim dblPiano = New WW.Math.Geometry.Plane3D(Vt, New WW.Math.Point3D(listaPts(0).X, listaPts(0).Y, listaPts(0).Z))
            normal = dblPiano.Normal

        End If

        ' Each centre is the midpoint of the box: with BoxMin.Z = 0 and BoxMax.Z = 3, centerZ = 3
        ' − 3/2 = 1.5.
        centerZ = solido.BoxMax.Z - (solido.BoxMax.Z - solido.BoxMin.Z) / 2
        centerY = solido.BoxMax.Y - (solido.BoxMax.Y - solido.BoxMin.Y) / 2
        centerX = solido.BoxMax.X - (solido.BoxMax.X - solido.BoxMin.X) / 2

        Dim Piano = New devDept.Geometry.Plane(New devDept.Geometry.Point3D(centerX, centerY, centerZ), New devDept.Geometry.Vector3D(normal.X, normal.Y, normal.Z))
        ' Section returns the curves where the plane cuts the solid. These curves are the raw
        ' outline used for all vertex lists below.
        Dim sCurves As ICurve() = solido.Section(Piano.Equation)

        If entityData.IsPavimento Or entityData.IsSoffitto Or entityData.IsCopertura Or isAggettoVerticale Or isAggettoOrizzontale Then

            Dim listaTrim As New List(Of ICurve)

            ' Trimming runs only for parts with registered openings, and never for overhangs. And
            ' does not short-circuit, so both sides are always evaluated.
            If istanzaIG.apertureGBXML.ContainsKey(entityData.GUID) And Not (isAggettoVerticale Or isAggettoOrizzontale) Then
                For Each cur In sCurves
                    Dim trovato As Boolean = False
                    For Each apertura In istanzaIG.apertureGBXML(entityData.GUID)
                        ' Each opening solid is cut by the same plane as the host, so curves on
                        ' the hole's border line up with the host's curves.
                        Dim sCurvesAp As ICurve() = apertura.Section(Piano.Equation)
                        'cerco le curve dell' apertura con stesso start Point
                        For Each sCurve As ICurve In sCurvesAp
                            ' A match compares start points rounded to 4 decimals. For example,
                            ' 1.23456 and 1.23464 both round to 1.2346 and count as the same
                            ' point.
                            If Math.Round(cur.StartPoint.X, 4) = Math.Round(sCurve.StartPoint.X, 4) And Math.Round(cur.StartPoint.Y, 4) = Math.Round(sCurve.StartPoint.Y, 4) And Math.Round(cur.StartPoint.Z, 4) = Math.Round(sCurve.StartPoint.Z, 4) Then
                                trovato = True
                                Exit For
                            End If
                        Next
                        If trovato = True Then
                            Exit For
                        End If
                    Next
                    ' A host curve is kept only when no opening has a section curve starting at
                    ' the same point, so the hole's border edges leave the outline.
                    If trovato = False Then
                        listaTrim.Add(cur)
                    End If
                Next
                sCurves = listaTrim.ToArray
            End If

            Return dammiPuntiPoligono(sCurves)

        Else

            Return dammiPuntiPoligonoSenzaBuco(sCurves, solido)

        End If

    End Function

    ''' <summary>
    ''' Cuts the opening solid with a plane oriented like its host part and returns the curve start
    ''' points. For walls, the normal has zero Z, so centerZ = 0 does not move the plane and only
    ''' the host's barycentre X and Y place it. For floors and ceilings the normal is +Z, so only
    ''' the opening's mid-height matters.
    ''' </summary>
    Private Shared Function gbXML_generaPuntiApertura(ByVal ent As Entity, ByVal solidoApertura As Solid) As List(Of devDept.Geometry.Point3D)

        On Error Resume Next

        Dim entityData As Struttura = ent.EntityData

        Dim centerZ As Double = 0
        Dim normal As New WW.Math.Vector3D()
        If entityData.IsParete Then
            normal = New WW.Math.Vector3D(entityData.VersoreEsterno.X, entityData.VersoreEsterno.Y, 0)
        ElseIf entityData.IsPavimento Then
            normal = New WW.Math.Vector3D(0, 0, 1)
            centerZ = solidoApertura.BoxMax.Z - (solidoApertura.BoxMax.Z - solidoApertura.BoxMin.Z) / 2
        ElseIf entityData.IsSoffitto Then
            normal = New WW.Math.Vector3D(0, 0, 1)
            centerZ = solidoApertura.BoxMax.Z - (solidoApertura.BoxMax.Z - solidoApertura.BoxMin.Z) / 2
        ElseIf entityData.IsCopertura Then
            ' Unlike gbXML_generaPunti, the roof normal here comes directly from GetPiano rather
            ' than from a cross product.
            normal = entityData.Grafica.GetPiano.Normal
            centerZ = solidoApertura.BoxMax.Z - (solidoApertura.BoxMax.Z - solidoApertura.BoxMin.Z) / 2
        End If

        Dim baricentro = entityData.GetBaricentroParete
        Dim centerX As Double = baricentro.X
        Dim centerY As Double = baricentro.Y
        ' A sloped roof is cut through the opening's own box center, since its tilted normal
        ' makes the plane depend on X and Y too.
        If entityData.IsCopertura Then
            centerX = solidoApertura.BoxMax.X - (solidoApertura.BoxMax.X - solidoApertura.BoxMin.X) / 2
            centerY = solidoApertura.BoxMax.Y - (solidoApertura.BoxMax.Y - solidoApertura.BoxMin.Y) / 2
        End If
        Dim Piano = New devDept.Geometry.Plane(New devDept.Geometry.Point3D(centerX, centerY, centerZ), New devDept.Geometry.Vector3D(normal.X, normal.Y, normal.Z))
        Dim sCurves As ICurve() = solidoApertura.Section(Piano.Equation)

        Return dammiPuntiPoligono(sCurves)

    End Function

    ''' <summary>
    ''' Treats the solid as a vertical prism. It cuts at mid-height with a horizontal plane, and for
    ''' each section curve builds a four-point side face: start-bottom, end-bottom, end-top,
    ''' start-top. The bottom ring and top ring are appended after all sides, so N curves give N + 2
    ''' lists; a box cut into 4 curves gives 6.
    ''' </summary>
    Private Shared Function gbXML_generaPuntiOstacolo(ByVal ent As Entity) As List(Of List(Of devDept.Geometry.Point3D))

        On Error Resume Next

        Dim entityData As Struttura = ent.EntityData
        Dim solido = DirectCast(ent, Solid)

        Dim centerZ As Double = 0
        Dim centerX As Double = 0
        Dim centerY As Double = 0
        Dim distanzaZ As Double = 0

        Dim normal As New WW.Math.Vector3D(0, 0, 1)

        ' distanzaZ is the box height, so BoxMin.Z + distanzaZ below equals BoxMax.Z.
        distanzaZ = solido.BoxMax.Z - solido.BoxMin.Z
        centerZ = solido.BoxMax.Z - (solido.BoxMax.Z - solido.BoxMin.Z) / 2
        centerY = solido.BoxMax.Y - (solido.BoxMax.Y - solido.BoxMin.Y) / 2
        centerX = solido.BoxMax.X - (solido.BoxMax.X - solido.BoxMin.X) / 2

        Dim Piano = New devDept.Geometry.Plane(New devDept.Geometry.Point3D(centerX, centerY, centerZ), New devDept.Geometry.Vector3D(normal.X, normal.Y, normal.Z))
        Dim sCurves As ICurve() = solido.Section(Piano.Equation)

        Dim listOstacole As New List(Of List(Of devDept.Geometry.Point3D))

        Dim listaCurveMinZ As New List(Of devDept.Geometry.Point3D)
        Dim listaCurveMaxZ As New List(Of devDept.Geometry.Point3D)

        For Each cur In sCurves
            ' The bottom and top rings take only start points, one per curve, in the same order as
            ' the side faces.
            listaCurveMinZ.Add(New devDept.Geometry.Point3D(cur.StartPoint.X, cur.StartPoint.Y, solido.BoxMin.Z))

            Dim listaPunti As New List(Of devDept.Geometry.Point3D)

            listaPunti.Add(New devDept.Geometry.Point3D(cur.StartPoint.X, cur.StartPoint.Y, solido.BoxMin.Z))
            listaPunti.Add(New devDept.Geometry.Point3D(cur.EndPoint.X, cur.EndPoint.Y, solido.BoxMin.Z))
            listaPunti.Add(New devDept.Geometry.Point3D(cur.EndPoint.X, cur.EndPoint.Y, solido.BoxMin.Z + distanzaZ))
            listaPunti.Add(New devDept.Geometry.Point3D(cur.StartPoint.X, cur.StartPoint.Y, solido.BoxMin.Z + distanzaZ))

            listOstacole.Add(listaPunti)

            listaCurveMaxZ.Add(New devDept.Geometry.Point3D(cur.StartPoint.X, cur.StartPoint.Y, solido.BoxMin.Z + distanzaZ))

        Next
        listOstacole.Add(listaCurveMinZ)
        listOstacole.Add(listaCurveMaxZ)

        Return listOstacole

    End Function

    ''' <summary>
    ''' One vertex per curve, taken from its start point in the order Section returned the curves.
    ''' End points are not read, so a vertex list of N points comes from N curves.
    ''' </summary>
    Private Shared Function dammiPuntiPoligono(ByVal sCurves As devDept.Eyeshot.Entities.ICurve()) As List(Of devDept.Geometry.Point3D)

        On Error Resume Next

        Dim listPts As New List(Of devDept.Geometry.Point3D)

        For Each sCurv In sCurves
            Dim pt As New devDept.Geometry.Point3D
            pt.X = sCurv.StartPoint.X
            pt.Y = sCurv.StartPoint.Y
            pt.Z = sCurv.StartPoint.Z
            listPts.Add(pt)
        Next

        Return listPts

    End Function

    ''' <summary>
    ''' Converts the curves to their start points and hands them to the point-list overload, which
    ''' does the filtering.
    ''' </summary>
    Private Shared Function dammiPuntiPoligonoSenzaBuco(ByVal sCurves As devDept.Eyeshot.Entities.ICurve(), ByVal solido As Solid) As List(Of devDept.Geometry.Point3D)

        Dim puntiInput As New List(Of devDept.Geometry.Point3D)


        For Each sCurv In sCurves
            Dim pt As New devDept.Geometry.Point3D
            pt.X = sCurv.StartPoint.X
            pt.Y = sCurv.StartPoint.Y
            pt.Z = sCurv.StartPoint.Z
            puntiInput.Add(pt)
        Next

        Return dammiPuntiPoligonoSenzaBuco(puntiInput, solido)

    End Function

    ''' <summary>
    ''' Keeps the vertices of a wall section that lie on its outer boundary and drops the inner
    ''' ones, such as the corners of openings. With more than four points, a point is kept when its
    ''' rounded coordinate equals the solid's box minimum or maximum on an axis along which the
    ''' points vary. With four or fewer, a point is dropped only when it lies strictly inside the
    ''' points' own bounds on all three axes.
    ''' </summary>
    Private Shared Function dammiPuntiPoligonoSenzaBuco(ByVal sCurves As List(Of devDept.Geometry.Point3D), ByVal solido As Solid) As List(Of devDept.Geometry.Point3D)

        On Error Resume Next

        ' Questa funzione non conoscendo la geometria non lavora in 2d ma treddi

        Dim listPtsFinale As New List(Of devDept.Geometry.Point3D)

        If sCurves.Count > 4 Then

            ' Box bounds are rounded to 4 decimals, the same precision the point coordinates get
            ' in the test below.
            Dim maxX = Math.Round(solido.BoxMax.X, 4)
            Dim maxY = Math.Round(solido.BoxMax.Y, 4)
            Dim maxZ = Math.Round(solido.BoxMax.Z, 4)
            Dim minX = Math.Round(solido.BoxMin.X, 4)
            Dim minY = Math.Round(solido.BoxMin.Y, 4)
            Dim minZ = Math.Round(solido.BoxMin.Z, 4)

            ' An axis on which every point has the same value, such as X in a section at X = 2.5,
            ' cannot tell inner points from outer ones. That axis is excluded from the test.
            Dim sameX = True
            Dim sameY = True
            Dim sameZ = True
            Dim valueX As Double = sCurves(0).X
            Dim valueY As Double = sCurves(0).Y
            Dim valueZ As Double = sCurves(0).Z

            Console.WriteLine("")
            For Each pt In sCurves
                Console.WriteLine("X: " & pt.X & " Y:" & pt.Y & " Z:" & pt.Z)
                ' These sameness checks compare exact, unrounded values, while the boundary test
                ' below uses rounding.
                If pt.X <> valueX Then sameX = False
                If pt.Y <> valueY Then sameY = False
                If pt.Z <> valueZ Then sameZ = False
            Next

            For Each pt In sCurves

                '' Prendiamo solo i punti appartenenti alla MantellaExterior. (Opening e Internal Mass sono solo interni)

                If ((Math.Round(pt.X, 4) = maxX Or Math.Round(pt.X, 4) = minX) And Not sameX) Or
                ((Math.Round(pt.Y, 4) = maxY Or Math.Round(pt.Y, 4) = minY) And Not sameY) Or
                ((Math.Round(pt.Z, 4) = maxZ Or Math.Round(pt.Z, 4) = minZ) And Not sameZ) Then listPtsFinale.Add(pt)
            Next
        Else   ' poligoni rettangolari. 2d o 3d
            ' The bounds here are computed from the points themselves, not from the solid's box.
            Dim maxXRid = Double.MinValue
            Dim maxYRid = Double.MinValue
            Dim maxZRid = Double.MinValue

            Dim minXRid = Double.MaxValue
            Dim minYRid = Double.MaxValue
            Dim minZRid = Double.MaxValue

            For Each pt In sCurves
                If pt.X > maxXRid Then maxXRid = pt.X
                If pt.X < minXRid Then minXRid = pt.X
                If pt.Y > maxYRid Then maxYRid = pt.Y
                If pt.Y < minYRid Then minYRid = pt.Y
                If pt.Z > maxZRid Then maxZRid = pt.Z
                If pt.Z < minZRid Then minZRid = pt.Z
            Next

            For Each pt In sCurves
                Dim ris = 0
                ' ris counts the axes on which the point lies strictly between the bounds. For a
                ' planar rectangle, such as X from 1 to 4, Y = 2 fixed and Z from 0 to 3, Y is
                ' never strictly inside, so ris is at most 2 and all four points are kept.
                If pt.X < maxXRid AndAlso pt.X > minXRid Then ris += 1 ' esclusivo for punti aperture
                If pt.Y < maxYRid AndAlso pt.Y > minYRid Then ris += 1
                If pt.Z < maxZRid AndAlso pt.Z > minZRid Then ris += 1
                ' Only a point strictly inside on all three axes (ris = 3) is skipped.
                If ris > 2 Then Continue For
                listPtsFinale.Add(pt)
            Next
        End If

        Return listPtsFinale

    End Function

    ''' <summary>
    ''' Writes x, y and z as three Coordinate items in that order. Values pass through Single before
    ''' becoming Decimal, so precision is limited to Single's roughly seven significant digits.
    ''' </summary>
    Private Shared Function gbXML_GeneraCartesianPoint(ByVal x As Single, ByVal y As Single, ByVal z As Single) As GB_XML.CartesianPoint

        Dim cartPoint As New GB_XML.CartesianPoint
        ReDim cartPoint.Items(2)

        Dim c1 As New GB_XML.Coordinate
        c1.Value = CDec(x)
        cartPoint.Items(0) = c1

        Dim c2 As New GB_XML.Coordinate
        c2.Value = CDec(y)
        cartPoint.Items(1) = c2

        Dim c3 As New GB_XML.Coordinate
        c3.Value = CDec(z)
        cartPoint.Items(2) = c3

        Return cartPoint

    End Function

    ''' <summary>
    ''' Wraps all points in a single PolyLoop, one CartesianPoint per point, in list order. An empty
    ''' list gives ReDim to −1, which makes a zero-length array.
    ''' </summary>
    Private Shared Function gbXML_GeneraPlanarGeometry(ByVal punti As List(Of devDept.Geometry.Point3D)) As GB_XML.PlanarGeometry

        Dim planarGeo As New GB_XML.PlanarGeometry
        ReDim planarGeo.Items(0)
        Dim polyloop As New GB_XML.PolyLoop
        ReDim polyloop.Items(punti.Count - 1)

        For i As Integer = 0 To polyloop.Items.Length - 1
            polyloop.Items(i) = gbXML_GeneraCartesianPoint(CSng(punti(i).X), CSng(punti(i).Y), CSng(punti(i).Z))
        Next

        planarGeo.Items(0) = polyloop

        Return planarGeo

    End Function

    ''' <summary>
    ''' Same as the list overload, but for 2D polygons; every Z coordinate is written as 0.
    ''' </summary>
    Private Shared Function gbXML_GeneraPlanarGeometry(ByVal punti As WW.Math.Geometry.Polygon2D) As GB_XML.PlanarGeometry

        Dim planarGeo As New GB_XML.PlanarGeometry
        ReDim planarGeo.Items(0)
        Dim polyloop As New GB_XML.PolyLoop
        ReDim polyloop.Items(punti.Count - 1)

        For i As Integer = 0 To polyloop.Items.Length - 1
            polyloop.Items(i) = gbXML_GeneraCartesianPoint(CSng(punti(i).X), CSng(punti(i).Y), CSng(0))
        Next

        planarGeo.Items(0) = polyloop

        Return planarGeo

    End Function

    ''' <summary>
    ''' Each call creates a fresh GUID as the opening id. Windows reference guidSerramento as a
    ''' window type, while doors reference it as a construction. A velux window becomes an
    ''' OperableSkylight. punti must not be empty, since punti(0) anchors the rectangular geometry,
    ''' and there is no On Error here to swallow an exception.
    ''' </summary>
    Private Shared Function gbXML_GeneraAperture(ByVal punti As List(Of devDept.Geometry.Point3D), ByVal guidSerramento As String, ByVal entityData As Struttura, ByVal finestra As Boolean, ByVal U As Single, ByVal velux As Boolean) As GB_XML.Opening

        Dim Aperture As New GB_XML.Opening

        Aperture.id = Guid.NewGuid.ToString()

        If finestra Then
            Aperture.windowTypeIdRef = guidSerramento
            Aperture.constructionIdRef = ""
            If velux Then
                Aperture.openingType = GB_XML.openingTypeEnum.OperableSkylight
            Else
                Aperture.openingType = GB_XML.openingTypeEnum.OperableWindow
            End If
        Else
            Aperture.windowTypeIdRef = ""
            Aperture.constructionIdRef = guidSerramento
            Aperture.openingType = GB_XML.openingTypeEnum.NonSlidingDoor
        End If

        ReDim Aperture.Items(2)
        ReDim Aperture.ItemsElementName(2)

        ' Passing True for apertura selects the three-item rectangle: point, H and Lunghezza.
        Aperture.Items(0) = gbXML_GeneraRectangularGeometry(entityData, punti(0), True)
        Aperture.ItemsElementName(0) = GB_XML.ItemsChoiceType5.RectangularGeometry

        Aperture.Items(1) = gbXML_GeneraPlanarGeometry(punti)
        Aperture.ItemsElementName(1) = GB_XML.ItemsChoiceType5.PlanarGeometry

        ' U is written in W/(m²·K) after conversion from Single to Decimal.
        Dim ucoeff = New GB_XML.Uvalue()
        ucoeff.Value = CDec(U)
        ucoeff.unit = GB_XML.uValueUnitEnum.WPerSquareMeterK
        Aperture.Items(2) = ucoeff
        Aperture.ItemsElementName(2) = GB_XML.ItemsChoiceType5.Uvalue

        Return Aperture

    End Function

    ''' <summary>
    ''' Sums numLoc over zones 1 to gb_numZone, counting only zones whose GUIDUI_ZR maps through
    ''' dizioUI to the building name edif. No return type is declared, so under Option Strict Off
    ''' the Integer is returned as Object.
    ''' </summary>
    Private Shared Function gbXML_contaLocaliEdificio(ByVal edif As String, ByVal Progetto As clProgetto, ByVal dizioUI As Dictionary(Of String, String))

        On Error Resume Next
        Dim numLoc As Integer
        For j As Integer = 1 To Progetto.IstanzaProprieta.gb_numZone

            Dim UI = dizioUI(Progetto.IstanzaProprieta.gb_Zone(j).GUIDUI_ZR)

            If UI <> edif Then Continue For
            numLoc += Progetto.IstanzaProprieta.gb_Zone(j).numLoc

        Next

        Return numLoc

    End Function

    ''' <summary>
    ''' Reads the first three Coordinate values of each CartesianPoint as x, y and z, each
    ''' multiplied by conv; with conv = 0.001, a coordinate of 2500 becomes 2.5. Extra coordinates
    ''' are ignored, and missing ones stay 0. proiezione receives the top view of the polygon, and
    ''' Versore receives the normal of its plane.
    ''' </summary>
    Public Shared Function gbXML_ConvertiPolyLoop(ByVal conv As Double, ByVal elemento As GB_XML.PolyLoop, ByRef proiezione As WW.Math.Geometry.Polygon2D, Optional ByRef Versore As WW.Math.Vector3D = Nothing) As WW.Math.Geometry.Polygon3D

        On Error Resume Next

        Dim polIn = New WW.Math.Geometry.Polygon3D()
        Dim flag As Integer
        Dim punto3d_x As Double
        Dim punto3d_y As Double
        Dim punto3d_z As Double


        ' The matrix is the identity with a zero third row, so (x, y, z, 1) maps to (x, y, 0, 1).
        ' The projection drops Z.
        Dim rr(3) As WW.Math.Vector4D
        rr(0) = New WW.Math.Vector4D(1, 0, 0, 0)
        rr(1) = New WW.Math.Vector4D(0, 1, 0, 0)
        rr(2) = New WW.Math.Vector4D(0, 0, 0, 0)
        rr(3) = New WW.Math.Vector4D(0, 0, 0, 1)

        Dim m = New WW.Math.Matrix4D(rr(0), rr(1), rr(2), rr(3))

        For Each comp In elemento.Items
            flag = 1
            punto3d_x = 0
            punto3d_y = 0
            punto3d_z = 0
            For Each k In comp.Items
                ' flag tracks the coordinate's position, so only the first three positions are
                ' read.
                Select Case flag
                    Case 1
                        punto3d_x = Convert.ToDouble(k.Value) * conv
                    Case 2
                        punto3d_y = Convert.ToDouble(k.Value) * conv
                    Case 3
                        punto3d_z = Convert.ToDouble(k.Value) * conv
                End Select
                flag += 1
            Next
            polIn.Add(New WW.Math.Point3D(punto3d_x, punto3d_y, punto3d_z))

        Next

        proiezione = polIn.GetProjection2D(m)
        Versore = polIn.GetPlane().Value.Normal

        Return polIn

    End Function

    ''' <summary>
    ''' Wall types and column types (interior, exterior and underground walls; freestanding and
    ''' embedded columns) return False. Every other surface type returns True.
    ''' </summary>
    Private Shared Function gbXML_isPlanare(ByVal tipo As GB_XML.surfaceTypeEnum) As Boolean

        Select Case tipo
            Case GB_XML.surfaceTypeEnum.InteriorWall, GB_XML.surfaceTypeEnum.ExteriorWall, GB_XML.surfaceTypeEnum.UndergroundWall,
                GB_XML.surfaceTypeEnum.FreestandingColumn, GB_XML.surfaceTypeEnum.EmbeddedColumn
                Return False
        End Select
        Return True

    End Function



End Class
End Namespace

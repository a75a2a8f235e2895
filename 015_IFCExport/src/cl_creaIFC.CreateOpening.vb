' Builds GeometryGym IFC entities in the host product's database: openings cut into a host, and
' vertically extruded building-element proxies and columns. Both CreateOpening overloads first
' remap size and position inputs depending on whether the host is a wall (IfcWall or
' IfcWallStandardCase) or any other product. They then extrude a profile by the absolute depth,
' place it relative to the host's ObjectPlacement, attach a "Body" solid and an "Axis" line, and
' link the opening to the host through IfcRelVoidsElement. CreateBuildingElementProxy and
' CreateIfcColumn share one sequence: flatten the points to 2D, close the outline, extrude upward
' from posizione, and place the element at the origin.
Imports devDept.Geometry
Imports GeometryGym.Ifc
Imports TERMOLOG.Archivi.Elementi

Partial Public Class cl_creaIFC
    ''' <summary>
    ''' Rectangular opening. For example, a wall with lunghezza 1.2, spessore 0.3, altezza 1.5,
    ''' ascissa 2 and ordinata 0.9 gives a 1.5 by 1.2 rectangle. It is extruded 0.3 along local +Z
    ''' from an origin at (2, 0, 0.9) in the wall's placement.
    ''' </summary>
    Public Function CreateOpening(muro As IfcProduct, ByVal name As String, ByVal lunghezza As Double, ByVal spessore As Double, ByVal altezza As Double, ByVal ascissa As Double, ByVal ordinata As Double) As IfcOpeningElement


        Dim lun As Double
        Dim spe As Double
        Dim alt As Double
        Dim asc As Double
        Dim ord As Double
        Dim alz As Double


        ' For walls the inputs pass straight through, and ordinata becomes the elevation with no Y
        ' offset. For any other host, spessore becomes the profile width, altezza the extrusion
        ' depth, lunghezza the profile height, and ordinata the Y offset at zero elevation.
        If TypeOf muro Is IfcWallStandardCase OrElse TypeOf muro Is IfcWall Then
            lun = lunghezza
            spe = spessore
            alt = altezza
            asc = ascissa
            ord = 0
            alz = ordinata
        Else
            lun = spessore
            spe = altezza
            alt = lunghezza
            asc = ascissa
            ord = ordinata
            alz = 0
        End If

        ' XDim is alt and YDim is lun.
        Dim newRect As IfcRectangleProfileDef = New IfcRectangleProfileDef( muro.database, name, alt, lun) With {
                .ProfileType =  IfcProfileTypeEnum.AREA
            }
        ' An IFC rectangle profile is centred on its position, so shifting the centre by half of
        ' each dimension puts one corner at the profile origin and the rectangle spans 0..alt by
        ' 0..lun.
        Dim center As New IfcCartesianPoint( muro.database, alt / 2, lun / 2)
        newRect.Position = New IfcAxis2Placement2D(center)

        Dim direzion As IfcDirection
        If TypeOf muro Is IfcSlab Then
            direzion = New IfcDirection( muro.database, 0, 0, -1)
        Else

            ' For non-slab hosts the sign of spe picks the direction and its absolute value
            ' becomes the depth. For example, spe = -0.3 extrudes 0.3 along -Z.
            If spe < 0 Then direzion = New IfcDirection( muro.database, 0, 0, -1) Else direzion = New IfcDirection( muro.database, 0, 0, 1)
        End If
        Dim center2 As New IfcCartesianPoint( muro.database, 0, 0, 0)

        Dim newSweep As New IfcExtrudedAreaSolid(newRect, New IfcAxis2Placement3D(center2), direzion, Math.Abs(spe))
        ' creo la rappresentazione
        Dim rep As New IfcShapeRepresentation(newSweep)
        rep.RepresentationType = "SweptSolid"
        rep.RepresentationIdentifier = "Body"
        rep.Items.Add(newSweep)
        ' metto il tutto nella rappresentazione del prodotto
        Dim ProdRap As New IfcProductDefinitionShape(rep)

        ' e il piazzamento dell'apertura (zero)
        ' creo il punto che verra' il centro del foro ovvero il centro della finestra (di cui
        Dim PuntoCentro As New IfcCartesianPoint( muro.database, asc, ord, alz)
        ' creo l'asse y (normale al muro)

        Dim DirY As IfcDirection
        ' These two directions are passed as the placement's Axis (local Z, along which the
        ' profile is extruded) and RefDirection (local X). For walls that gives extrusion along
        ' the host's Y, with the profile's X dimension running up the host's Z.
        If TypeOf muro Is IfcSlab Then
            DirY = New IfcDirection( muro.database, 0, -1, 0)
        Else
            DirY = New IfcDirection( muro.database, 0, 1, 0)
        End If
        Dim direzionez As IfcDirection
        If TypeOf muro Is IfcWallStandardCase OrElse TypeOf muro Is IfcWall Then
            direzionez = New IfcDirection( muro.database, 0, 0, 1)
        Else
            direzionez = New IfcDirection( muro.database, 1, 0, 0)
        End If

        ' e creo per lei , normale al muro, cmq con x positiva.... la Z non ci serve cosi com'e' gia qua sta bene
        Dim PositionPlace3D As New IfcAxis2Placement3D(PuntoCentro, DirY, direzionez)
        Dim PlacePrisma As New IfcLocalPlacement(PositionPlace3D)
        ' Because the placement is relative to the host, asc, ord and alz are measured in the
        ' host's local coordinates.
        PlacePrisma.PlacementRelTo = muro.ObjectPlacement

        ' creo un layer per il prisma
        Dim newLayer As New IfcPresentationLayerAssignment( muro.database, "some ifcPresentationLayerAssignment")
        ' Only the Body representation goes on the layer; the Axis representation built below does
        ' not.
        newLayer.AssignedItems.Add(rep)
        ' The Axis line runs from (0,0) to (lun,0) in 2D, matching the profile width.
        Dim polyline As New IfcPolyline(New IfcCartesianPoint( muro.database, 0 , 0 ), New IfcCartesianPoint( muro.database, lun , 0 ))

        Dim rep2 As New IfcShapeRepresentation(polyline)
        rep2.RepresentationIdentifier = "Axis"
        rep2.RepresentationType = "Curve2D"
        rep2.Items.Add(polyline)
        ' ProdRap ends up holding Body first and Axis second.
        ProdRap.Representations.Add(rep2)
        Dim opening As New IfcOpeningElement(muro, PlacePrisma, ProdRap)
        opening.Name = name
        ' The relation is constructed only to register the void between host and opening; the
        ' object itself is not kept.
        Dim newVoid As New IfcRelVoidsElement(muro, opening)
        Return opening
    End Function
    
    ''' <summary>
    ''' Polygonal opening: the same steps as the rectangular overload, but the profile comes from
    ''' the points of poligonoEsterno scaled by molt instead of a rectangle.
    ''' </summary>
    Public Function CreateOpening(muro As IfcProduct, ByVal name As String, ByVal lunghezza As Double, ByVal spessore As Double, ByVal altezza As Double, ByVal ascissa As Double, ByVal ordinata As Double, ByVal poligonoEsterno As Finestra.POLIGONOR, ByVal poligoniInterni As List(Of Finestra.POLIGONOR), ByVal molt As Double) As IfcOpeningElement


        Dim lun As Double
        Dim spe As Double
        Dim alt As Double
        Dim asc As Double
        Dim ord As Double
        Dim alz As Double

        ' Same wall/non-wall remap as the rectangular overload.
        If TypeOf muro Is IfcWallStandardCase OrElse TypeOf muro Is IfcWall Then
            lun = lunghezza
            spe = spessore
            alt = altezza
            asc = ascissa
            ord = 0
            alz = ordinata
        Else
            lun = spessore
            spe = altezza
            alt = lunghezza
            asc = ascissa
            ord = ordinata
            alz = 0
        End If
        spessore = Math.Abs(spessore)

        Dim puntiTelaio As New List(Of IfcCartesianPoint)

        For i = 0 To poligonoEsterno.punti.Count - 1
            ' Each point maps to profile x = alt - Y*molt and y = X*molt, flipping Y into the same
            ' 0..alt range. For example, X 0.5, Y 0.2, molt 100 and alt 150 give (130, 50).
            Dim ifccp1 As New IfcCartesianPoint( muro.database, -poligonoEsterno.punti(i).Y * molt + alt, poligonoEsterno.punti(i).X * molt)
            puntiTelaio.Add(ifccp1)
        Next

        ' The point list is used as given; no closing point is appended here.
        Dim polyline As New IfcPolyline(puntiTelaio)
        ' crea la parte principale tramite estrusione
        Dim newRect As New IfcArbitraryClosedProfileDef("Telaio", polyline) With {
                .ProfileName = "Telaio",
                .ProfileType = IfcProfileTypeEnum.AREA
            }
        Dim direzion As IfcDirection
        If TypeOf muro Is IfcSlab Then
            direzion = New IfcDirection( muro.database, 0, 0, -1)
        Else

            ' Slabs always extrude along -Z; other hosts use the sign of spe, with depth
            ' Math.Abs(spe).
            If spe < 0 Then direzion = New IfcDirection( muro.database, 0, 0, -1) Else direzion = New IfcDirection( muro.database, 0, 0, 1)
        End If
        Dim origin As New IfcCartesianPoint( muro.database, 0, 0, 0)
        Dim newSweep As New IfcExtrudedAreaSolid(newRect, New IfcAxis2Placement3D(origin), direzion, Math.Abs(spe))
        ' creo la rappresentazione
        Dim rep As New IfcShapeRepresentation(newSweep)
        rep.RepresentationType = "SweptSolid"
        rep.RepresentationIdentifier = "Body"
        ' metto il tutto nella rappresentazione del prodotto
        Dim ProdRap As New IfcProductDefinitionShape(rep)

        ' e il piazzamento dell'apertura (nessuno)
        ' creo il punto che verra' il centro del foro ovvero il centro della finestra (di cui
        Dim g3Point3d As New IfcCartesianPoint( muro.database, asc, ord, alz)
        Dim direzione As IfcDirection
        ' creo l'asse y (normale al muro)
        If TypeOf muro Is IfcSlab Then
            ' As in the rectangular overload, this becomes the placement's Axis, so the slab case
            ' flips the extrusion side.
            direzione = New IfcDirection( muro.database, 0, -1, 0)
        Else
            direzione = New IfcDirection( muro.database, 0, 1, 0)
        End If
        Dim direzionez As IfcDirection
        ' e creo la direzione delle z 3d ovvero
        If TypeOf muro Is IfcWallStandardCase OrElse TypeOf muro Is IfcWall Then
            ' This becomes the placement's RefDirection (local X), which the profile's x
            ' coordinates follow.
            direzionez = New IfcDirection( muro.database, 0, 0, 1)
        Else
            direzionez = New IfcDirection( muro.database, 1, 0, 0)
        End If
        ' e creo un Axis2Placement3D per lei , con origine nel punto trovato
        ' The placement takes the axes computed above, as in the rectangular overload.
        Dim PositionPlace3D As New IfcAxis2Placement3D(g3Point3d, direzione, direzionez)
        Dim PlacePrisma As New IfcLocalPlacement(PositionPlace3D)
        ' The placement is relative to the host, so asc, ord and alz are host-local.
        PlacePrisma.PlacementRelTo = muro.ObjectPlacement ' direi che e' legato...


        Dim newLayer As New IfcPresentationLayerAssignment( muro.database, "some ifcPresentationLayerAssignment")
        newLayer.AssignedItems.Add(rep)

        ' The Axis line spans lun along local x.
        Dim polyline2 As New IfcPolyline(New IfcCartesianPoint( muro.database, 0, 0 ), New IfcCartesianPoint( muro.database, lun , 0 ))

        Dim rep2 As New IfcShapeRepresentation(polyline2)
        rep2.RepresentationIdentifier = "Axis"
        rep2.RepresentationType = "Curve2D"
        ' rep2 carries polyline2 only through its constructor.
        ProdRap.Representations.Add(rep2)

        Dim opening As New IfcOpeningElement(muro, PlacePrisma, ProdRap)
        opening.Name = name
        ' infine cre l'ifcrelvoidselemente per collegare il tutto
        Dim newVoid As New IfcRelVoidsElement(muro, opening)
        Return opening
    End Function

    ''' <summary>
    ''' Creo un Building Element Proxy estruso dal profilo dei punti
    ''' </summary>
    ''' <param name="host"></param>
    ''' <param name="name"></param>
    ''' <param name="altezza"></param>
    ''' <param name="posizione"> E' il punto di inizio del proxy</param>
    ''' <param name="direzione"></param>
    ''' <param name="punti"></param>
    ''' <returns></returns>
    Public Function CreateBuildingElementProxy(host As IfcProduct, ByVal name As String, ByVal altezza As Double, ByVal posizione As Point3D, ByVal direzione As Vector3D, Optional ByVal punti As List(Of Point3D) = Nothing, Optional ByVal agreement As Boolean = True, Optional ByVal FiloDestro As Boolean = True) As IfcBuildingElementProxy

        ' prima creo il profilo
        Dim polyPoints As New List(Of IfcCartesianPoint)()

        ' The plane passes through the first point with a vertical normal, so punti needs at least
        ' one point; with the default Nothing, punti(0) throws.
        Dim newPlane As New Plane(punti(0), New Vector3D(0, 0, 1))
        For Each item In punti

            ' Each 3D point becomes 2D coordinates on that horizontal plane, which drops its
            ' height.
            Dim punto2d As Point2D = newPlane.Project(item)
                    Dim ifccp As New IfcCartesianPoint(host.database, punto2d.X, punto2d.Y)
                    polyPoints.Add(ifccp)
        Next
        Dim arr As IfcArbitraryClosedProfileDef
        Dim polyline As New IfcPolyline(polyPoints)
        ' The first point is repeated to close the outline, so four corners yield five polyline
        ' points.
        polyline.Points.Add(polyline.Points(0))
        arr = New IfcArbitraryClosedProfileDef(name, polyline)

        arr.ProfileType = IfcProfileTypeEnum.AREA
        Dim point = New IfcCartesianPoint(host.database, posizione.X, posizione.Y, posizione.Z)
        ' The solid's own position is posizione, so the profile sits there and rises by altezza
        ' along +Z.
        Dim es As New IfcExtrudedAreaSolid(arr, New IfcAxis2Placement3D(point), New IfcDirection(host.database, 0, 0, 1), altezza)
        Dim repre As New IfcShapeRepresentation(es)
        repre.RepresentationIdentifier = "Body"
        repre.RepresentationType = "SweptSolid"
        Dim prodRepr As New IfcProductDefinitionShape(repre)

        Dim ifcCartesianPt As New IfcCartesianPoint(host.database, 0, 0, 0)
        ' The element placement is the origin with Z up and X along +X, and no PlacementRelTo is
        ' set, so the solid's position alone locates the geometry.
        Dim location As New IfcAxis2Placement3D(ifcCartesianPt, New IfcDirection(host.database, 0, 0, 1),
                                                            New IfcDirection(host.database, 1, 0, 0))

        Dim loc = New IfcLocalPlacement(location)


        ' The proxy is built with the host, the origin placement and the Body shape.
        Dim be = New IfcBuildingElementProxy(host, loc, prodRepr)

        be.Name = name

        Return be

    End Function

    ''' <summary>
    ''' Same steps as CreateBuildingElementProxy, but the extruded outline is wrapped in an
    ''' IfcColumn.
    ''' </summary>
    Public Function CreateIfcColumn(host As IfcProduct, ByVal name As String, ByVal altezza As Double, ByVal posizione As Point3D, ByVal direzione As Vector3D, Optional ByVal punti As List(Of Point3D) = Nothing, Optional ByVal agreement As Boolean = True, Optional ByVal FiloDestro As Boolean = True) As IfcColumn


        Dim polyPoints As New List(Of IfcCartesianPoint)()

        ' punti(0) must exist; a missing or empty list fails here.
        Dim newPlane As New Plane(punti(0), New Vector3D(0, 0, 1))
        For Each item In punti
            Dim punto2d As Point2D = newPlane.Project(item)
            Dim ifccp As New IfcCartesianPoint(host.database, punto2d.X, punto2d.Y)
            polyPoints.Add(ifccp)
        Next
        Dim arr As IfcArbitraryClosedProfileDef
        Dim polyline As New IfcPolyline(polyPoints)
        ' The first point is appended again so the profile outline is closed.
        polyline.Points.Add(polyline.Points(0))
        arr = New IfcArbitraryClosedProfileDef(name, polyline)

        arr.ProfileType = IfcProfileTypeEnum.AREA
        Dim point = New IfcCartesianPoint(host.database, posizione.X, posizione.Y, posizione.Z)
        ' The extrusion is always vertical (+Z) by altezza, from posizione.
        Dim es As New IfcExtrudedAreaSolid(arr, New IfcAxis2Placement3D(point), New IfcDirection(host.database, 0, 0, 1), altezza)
        Dim repre As New IfcShapeRepresentation(es)
        repre.RepresentationIdentifier = "Body"
        repre.RepresentationType = "SweptSolid"
        Dim prodRepr As New IfcProductDefinitionShape(repre)

        Dim ifcCartesianPt As New IfcCartesianPoint(host.database, 0, 0, 0)
        ' The placement is at the origin with default axes and is not tied to the host's
        ' placement.
        Dim location As New IfcAxis2Placement3D(ifcCartesianPt, New IfcDirection(host.database, 0, 0, 1),
                                                            New IfcDirection(host.database, 1, 0, 0))

        Dim loc = New IfcLocalPlacement(location)


        ' The column is created against host with the origin placement and the Body shape.
        Dim be = New IfcColumn(host, loc, prodRepr)
        be.Name = name

        Return be

    End Function


End Class

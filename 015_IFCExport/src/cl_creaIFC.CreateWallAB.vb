' Builds GeometryGym IFC entities for cl_creaIFC: proxies extruded from a point outline, and walls
' with an extruded body, optional chained clipping cuts, an axis line and a layered material.
' CreateWallAB does most of the work. It flattens the wall's boundary points into a profile,
' extrudes it to height and, when enough clipping points are given, chains boolean cuts on it. It
' then places the wall at a position and direction and attaches a material layer set usage.
' Materials and layer sets are cached by name in the dictionaries materiali and stratigrafia, and
' AddMaterialLayerSet calls AddMaterial for each layer, so one entity is shared per name.
Imports GeometryGym.Ifc
Imports TERMOLOG
Imports TERMOLOG.IG.ConstIG
Imports devDept.Geometry
Imports devDept.Eyeshot
Imports devDept.Data
Imports TERMOLOG.Archivi.ElementiGrafici.Struttura
Imports TERMOLOG.Archivi.ElementiGrafici

Partial Public Class cl_creaIFC
#Region "proxy"
    ''' <summary>
    ''' crea una proxy 
    ''' </summary>
    ''' <remarks>ipotesi direzione est normale alla parete</remarks>
    Public Function CreateProxyPT(ByVal host As IfcProduct, ByVal name As String, ByVal punti As List(Of Point3D), ByVal altezza As Double, ByVal posizione As Point3D) As IfcBuildingElementProxy
        Dim base As New IfcCartesianPoint(host.Database, 0, 0, 0)
        ' Identity frame at the origin, with Z up and X along global X; because it is placed
        ' relative to the host, the proxy sits exactly at the host's placement.
        Dim axis As New IfcAxis2Placement3D(base, New IfcDirection(host.Database, 0, 0, 1), New IfcDirection(host.Database, 1, 0, 0))

        Dim placement As New IfcLocalPlacement(axis)
        placement.PlacementRelTo = host.ObjectPlacement
        ' 3 creo il poligono di base

        Dim pp As New List(Of IfcCartesianPoint)
        Dim zmin As Double = Double.MaxValue
        For Each p As Point3D In punti
            ' Only X and Y enter the profile; the height of the solid comes from posizione.Z and
            ' altezza instead.
            Dim ic As New IfcCartesianPoint(host.Database, p.X, p.Y)
            pp.Add(ic)
            zmin = Math.Min(zmin, p.Z)
        Next
        ' Repeats the first point so the polyline is closed, as the closed profile needs; an empty
        ' punti list fails here on pp(0).
        pp.Add(pp(0))
        Dim pline1 As New IfcPolyline(pp)
        Dim prof1 As New IfcArbitraryClosedProfileDef(name, pline1) With {.ProfileType = IfcProfileTypeEnum.AREA}
        '--------------------------------------------------------
        Dim p2 As New IfcCartesianPoint(host.Database, 0, 0, posizione.Z)
        ' The extrusion starts at height posizione.Z in the host frame and rises by altezza along
        ' +Z; posizione.X and Y are not read, so the plan position comes only from the outline
        ' points.
        Dim ta2 As New IfcAxis2Placement3D(p2)
        Dim va2 As New IfcDirection(host.Database, 0, 0, 1)

        Dim ex As New IfcExtrudedAreaSolid(prof1, ta2, va2, altezza)
        Dim ps As New IfcShapeRepresentation(ex) With {.RepresentationIdentifier = "Body", .RepresentationType = "SweptSolid"}
        Dim ds As New IfcProductDefinitionShape(ps)
        Dim Proxy As New IfcBuildingElementProxy(host, placement, ds)
        Proxy.Name = name
        Return Proxy
    End Function
#End Region
#Region "wall"
    ''' <summary>
    ''' torna un ifcwall generico con origine sulla mezzeria
    ''' e orientamento asse locale x direzione positiva
    ''' </summary>
    ''' <remarks>non trattiamo pareti inclinate</remarks>
    Public Function CreateWallAB(ByVal host As IfcProduct, ByVal name As String, ByVal puntib As List(Of Point3D), ByVal lunghezza As Double, ByVal spessore As Double, ByVal altezza As Double, ByVal posizione As Point3D, ByVal direzione As Vector3D, ByVal strato As Archivi.Elementi.Opaca, Optional ByVal punti As List(Of Point2D) = Nothing, Optional agreement As Boolean = True,
                                 Optional Filo As Archivi.ElementiGrafici.Struttura.E_TIPO_ALLINEAMENTO = Archivi.ElementiGrafici.Struttura.E_TIPO_ALLINEAMENTO.E_SINISTRA) As IfcWall
        ' Plane through the first three boundary points, so puntib needs at least three
        ' non-collinear points. A downward normal (Z < 0) sets agreement True and is flipped up,
        ' otherwise agreement becomes False, so the caller's value is always replaced and drives
        ' directionSense later.
        Dim inclinata = New Plane(puntib(0), puntib(1), puntib(2)) ' verifico che non sia inclinata
        If inclinata.AxisZ.Z < 0 Then
            agreement = True
            inclinata.AxisZ = (-1) * inclinata.AxisZ
        Else
            agreement = False
        End If
        For Each p In puntib
            ' Each point is replaced by its projection on the plane, keeping X and Y and forcing Z
            ' to 0, which gives a flat outline for the profile.
            Dim perp = inclinata.Project(p)
            p.X = perp.X
            p.Y = perp.Y
            p.Z = 0
        Next
        Dim mypolyline As New List(Of IfcCartesianPoint)
        For Each p As Point3D In puntib
            ' Alignment shift: Filo 0 mirrors the outline across X (Y negated), Filo 1 moves it by
            ' half the thickness toward negative Y, any other value leaves it. Example: spessore
            ' 0.3, Filo 1, point Y 0.3 becomes 0.15.
            If Filo = 0 Then
                p.Y = -p.Y
            ElseIf Filo = 1 Then
                p.Y = p.Y - spessore / 2
            End If
            Dim pi As New IfcCartesianPoint(host.Database, p.X, p.Y)
            mypolyline.Add(pi)
        Next
        Dim pline As New IfcPolyline(mypolyline)
        Dim myProfile As New IfcArbitraryClosedProfileDef("", CType(pline, IfcCurve))
        ' Extrudes along +Z by altezza from the profile plane; the solid is positioned only
        ' through the wall placement built further down.
        Dim myExtrusion As New IfcExtrudedAreaSolid(myProfile, New IfcDirection(host.Database, 0, 0, 1), altezza)
        Dim shapeRepresentation As New IfcShapeRepresentation(myExtrusion)
        Dim slist As New List(Of IfcShapeModel)
        ' attenzione: errore in apertura modello se clipping
        If punti Is Nothing OrElse punti.Count < 4 Then
            ' With no clipping points or fewer than four, the plain extrusion is the body.
            shapeRepresentation.RepresentationType = "SweptSolid"
            slist.Add(shapeRepresentation)
        Else
            '-------------------Solid clipping -------------------------------------
            shapeRepresentation.RepresentationType = "Clipping"
            ' prendo la polilinea facendo attenzione a non prendere i primi e ultimi punto 
            Dim MyClippingBoolean As New List(Of IfcBooleanClippingResult)
            Dim myCB As IfcBooleanResult = Nothing
            ' Indices 0 and 1 are skipped and each pass uses the segment punti(i) to punti(i+1),
            ' so the last index read is Count-1. Example: Count 6 gives i = 2, 3, 4 and segments
            ' 2-3, 3-4, 4-5; Count 4 gives one segment.
            For i = 2 To punti.Count - 2
                Dim riferim As New IfcCartesianPoint(host.Database, 0, 0, 0)
                Dim adir As New IfcDirection(host.Database, 0, 0, 1)
                Dim azone1 As New IfcDirection(host.Database, 1, 0, 0)
                Dim rifcsr As New IfcAxis2Placement3D(riferim, adir, azone1)
                Dim PNTS As New List(Of IfcCartesianPoint)
                ' The closed boundary rectangle spans the segment's X range and twice the
                ' thickness on each side of Y = 0, in the XY plane of rifcsr at the origin.
                Dim pl As New IfcCartesianPoint(host.Database, punti(i).X, -2 * spessore)
                PNTS.Add(pl)
                Dim pl1 As New IfcCartesianPoint(host.Database, punti(i + 1).X, -2 * spessore)
                PNTS.Add(pl1)
                Dim pl2 As New IfcCartesianPoint(host.Database, punti(i + 1).X, 2 * spessore)
                PNTS.Add(pl2)
                Dim pl3 As New IfcCartesianPoint(host.Database, punti(i).X, 2 * spessore)
                PNTS.Add(pl3)
                Dim pl4 As New IfcCartesianPoint(host.Database, punti(i).X, -2 * spessore)
                PNTS.Add(pl4)
                Dim PolyLineBoundary As New IfcPolyline(PNTS)
                ' The 2D point's Y is used as height: the clipping plane passes through (X, 0, Y)
                ' of punti(i).
                Dim PNTS2 As New IfcCartesianPoint(host.Database, punti(i).X, 0, punti(i).Y)
                Dim dir = New Vector3D(punti(i + 1).X - punti(i).X, 0, punti(i + 1).Y - punti(i).Y)
                dir.Normalize()
                Dim df = New Vector3D(0, 1, 0)
                ' Y × dir = (dir.Z, 0, -dir.X), so the plane contains the segment and the wall's Y
                ' axis. Example: a level segment dir (1,0,0) gives dy (0,0,-1); a 45° rise
                ' (0.707,0,0.707) gives (0.707,0,-0.707).
                Dim dy = Vector3D.Cross(df, dir) ' perp a dx
                dy.Normalize()
                Dim dir0 = New IfcDirection(host.Database, dy.X, dy.Y, dy.Z)
                Dim dir1 = New IfcDirection(host.Database, dir.X, dir.Y, dir.Z)
                ' Plane frame: local Z is the normal dy, local X follows the segment.
                Dim yy As New IfcAxis2Placement3D(PNTS2, dir0, dir1)
                Dim zz As New IfcPlane(yy)
                ' Half-space on that plane with agreement False, limited to the prism over
                ' PolyLineBoundary so each cut acts only within its own X range.
                Dim Pbhs As IfcPolygonalBoundedHalfSpace = New IfcPolygonalBoundedHalfSpace(zz, False, rifcsr, PolyLineBoundary)
                Pbhs.PolygonalBoundary = PolyLineBoundary
                myCB = New IfcBooleanClippingResult(myExtrusion, Pbhs)
                ' Chains the cuts: the first clips myExtrusion, each later one clips the previous
                ' result, found at list index i-3 since i = 2 is stored at index 0. After the loop
                ' myCB is the outermost result holding every cut.
                If i = 2 Then
                    MyClippingBoolean.Add(myCB)
                    myCB.FirstOperand = myExtrusion
                    myCB.SecondOperand = Pbhs
                Else
                    MyClippingBoolean.Add(myCB)
                    myCB.FirstOperand = MyClippingBoolean(i - 3)
                    myCB.SecondOperand = Pbhs
                End If
            Next
            ' Only the final chained result is added as the body representation.
            slist.Add(New IfcShapeRepresentation(myCB))
            '------------------------------------------------------------------------
        End If


#Region "wall3D"
        Dim riferim2 As New IfcCartesianPoint(host.Database, posizione.X, posizione.Y, posizione.Z)
        Dim adir2 As New IfcDirection(host.Database, 0, 0, 1)
        Dim azone As New IfcDirection(host.Database, direzione.X, direzione.Y, direzione.Z)
        ' Wall frame: origin at posizione, Z up and local X along direzione, which therefore must
        ' not be vertical; profile X runs along the wall and Y across its thickness.
        Dim rif As New IfcAxis2Placement3D(riferim2, adir2, azone)
        Dim placement As New IfcLocalPlacement(rif)
        Dim curvePoints As New List(Of IfcCartesianPoint)
        Dim pmin As New IfcCartesianPoint(host.Database, 0, 0)
        curvePoints.Add(pmin)
        ' Axis line from the local origin to lunghezza along local X, that is along direzione.
        Dim pmax As New IfcCartesianPoint(host.Database, lunghezza, 0)
        curvePoints.Add(pmax)
        Dim curve As New IfcPolyline(curvePoints)
        Dim Axis As New IfcShapeRepresentation(curve) With {.RepresentationIdentifier = "Axis", .RepresentationType = "Curve2D"}
        slist.Add(Axis)
#End Region
        ' The shape holds the body, plain or clipped, followed by the axis.
        Dim pdshape As New IfcProductDefinitionShape(slist)
        Dim wall As New IfcWall(host, placement, pdshape)
        wall.Name = name
        ' Taken from the name cache, so walls whose stratigraphy has the same name share one layer
        ' set.
        Dim materiale = AddMaterialLayerSet(strato, wall.Database)
#Region "materiale"
        '----------------associo materiale----------------------------
        'ipotesi base dell'elemento coincide con la base della parete e la spessore va definito verso l'esterno
        Dim directionSense As IfcDirectionSenseEnum = IIf(agreement, IfcDirectionSenseEnum.NEGATIVE, IfcDirectionSenseEnum.POSITIVE)
        ' Layers are stacked along AXIS2, the wall's local Y; NEGATIVE sense when the boundary
        ' normal pointed down, POSITIVE otherwise.
        Dim materials = New IfcMaterialLayerSetUsage(materiale, IfcLayerSetDirectionEnum.AXIS2, directionSense, 0)
        ' The layer offset matches the Filo shift of the profile: full thickness for 0, half for
        ' 1, none otherwise. Example: spessore 0.3 with Filo 1 gives 0.15.
        If Filo = 0 Then
            materials.OffsetFromReferenceLine = spessore
        ElseIf Filo = 1 Then
            materials.OffsetFromReferenceLine = spessore / 2
        Else ' centrale
            materials.OffsetFromReferenceLine = 0
        End If
        wall.SetMaterial(materials)

#End Region
        Return wall
    End Function
    ''' <summary>
    ''' crea un oggetto materiale
    ''' </summary>
    ''' <remarks>i materiali vengono elencati nel dictionary materiali</remarks>
    Private Function AddMaterial(materiale As Archivi.Elementi.Materiale, db As DatabaseIfc) As IfcMaterial
        ' The first IfcMaterial created for a name is returned on every later request, whatever db
        ' is passed.
        If materiali.ContainsKey(materiale.Nome) Then
            Return materiali(materiale.Nome)
        Else
            Dim m As New IfcMaterial(db, materiale.Nome)
            m.Name = materiale.Nome
            materiali.Add(materiale.Nome, m)
            Return m
        End If
    End Function
    ''' <summary>
    ''' Builds or returns the layer set cached under strati.Nome, with one layer per entry of
    ''' strati.Materiali, in order, each as thick as its Spessore.
    ''' </summary>
    Public Function AddMaterialLayerSet(strati As Archivi.Elementi.Opaca, db As DatabaseIfc) As IfcMaterialLayerSet
        If (stratigrafia.ContainsKey(strati.Nome)) Then
            Return stratigrafia(strati.Nome)
        Else
            Dim myLayers = New List(Of IfcMaterialLayer)()
            For Each strato As Archivi.Elementi.Materiale In strati.Materiali
                Dim myLayer As New IfcMaterialLayer(Me.model, strato.Spessore, strato.Nome)
                Dim mat = AddMaterial(strato, db)
                'aggiunte le proprietà
                Dim plist As New List(Of IfcPropertySingleValue)
                ' Two extended property sets go on the material: thermal values from LambdaM and
                ' Capacita, and general ones from Ro, MuU, MuA and DeltaA, with elastic moduli and
                ' expansion fixed at 0 and Poisson ratio at 0.3.
                plist.Add(New IfcPropertySingleValue(db, "ThermalConductivity", New IfcThermalConductivityMeasure(strato.LambdaM)))
                plist.Add(New IfcPropertySingleValue(db, "SpecificHeatCapacity", New IfcSpecificHeatCapacityMeasure(strato.Capacita)))
                Dim emp As New IfcExtendedMaterialProperties("ThermalProperties", plist, mat)
                plist = New List(Of IfcPropertySingleValue)
                plist.Add(New IfcPropertySingleValue(db, "MassDensity", New IfcMassDensityMeasure(strato.Ro)))
                plist.Add(New IfcPropertySingleValue(db, "UpperVaporResistanceFactor", New IfcPositiveRatioMeasure(strato.MuU)))
                plist.Add(New IfcPropertySingleValue(db, "LowerVaporResistanceFactor", New IfcPositiveRatioMeasure(strato.MuA)))
                plist.Add(New IfcPropertySingleValue(db, "VaporPermeability", New IfcVaporPermeabilityMeasure(strato.DeltaA)))
                plist.Add(New IfcPropertySingleValue(db, "YoungModulus", New IfcModulusOfElasticityMeasure(0)))
                plist.Add(New IfcPropertySingleValue(db, "ShearModulus", New IfcModulusOfElasticityMeasure(0)))
                plist.Add(New IfcPropertySingleValue(db, "PoissonRatio", New IfcPositiveRatioMeasure(0.3)))
                plist.Add(New IfcPropertySingleValue(db, "ThermalExpansionCoefficient", New IfcThermalExpansionCoefficientMeasure(0)))
                emp = New IfcExtendedMaterialProperties("GeneralMaterialProperties", plist, mat)
                myLayer.LayerThickness = strato.Spessore
                myLayer.Material = mat
                myLayers.Add(myLayer)
            Next
            ' Stored under strati.Nome before returning, so later calls with that name skip the
            ' layer loop.
            Dim mySet As New IfcMaterialLayerSet(myLayers, strati.Nome)
            mySet.LayerSetName = strati.Nome
            stratigrafia.Add(strati.Nome, mySet)
            Return mySet
        End If
    End Function
    Public Function AddMaterialLayerSet(host As IfcProduct, material As IfcMaterial, spessore As Double) As IfcMaterialLayerSet
        ' Single layer named after the material; unlike the other overload this set is not cached,
        ' so each call makes a new one.
        Dim singlelayer As New IfcMaterialLayer(material, spessore, material.Name)
        Dim myset As New IfcMaterialLayerSet(singlelayer, material.Name)
        Return myset
    End Function
#End Region
End Class

' Builds IFC entities with the GeometryGym library from project geometry: the model with its site
' and project, slabs, spaces and zones. Polygons given as 3D points become closed IfcPolyline
' profiles, either projected into their own plane (slabs) or taken on X and Y only (spaces), and
' are extruded into swept solids wrapped in shape representations. Slab and space placements are
' absolute, built from an origin point and two axis directions. Spaces under roofs are cut by one
' half space per roof polygon, chained so each clipping result wraps the previous one. Entities
' are created in the database of the host product passed in, while CreateandInitModel fills the
' class fields model and site.
Imports devDept.Geometry
Imports devDept.Eyeshot.Entities
Imports GeometryGym.Ifc
Imports TERMOLOG.Archivi.Elementi
Imports System.Math
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ElementiGrafici

Partial Public Class cl_creaIFC

    ''' <summary>
    ''' Builds an extruded solid from a planar polygon: the first three points define the plane,
    ''' turned so its normal points up, the points are projected into it as a closed 2D profile, and
    ''' the profile is extruded along local Z by altezza into a SweptSolid Body representation set
    ''' on f.
    ''' </summary>
    Public Function creaSolare() As GeometryGym.Ifc.IfcSolarDevice
        Dim host As IfcProduct = Nothing
        Dim Points As List(Of Point3D) = Nothing
        Dim nome = "solare"
        Dim altezza As Double
        Dim f As IfcSolarDevice = Nothing

        'calcolo piano
        Dim piano = New Plane(Points(0), Points(1), Points(2))
        If piano.Equation.Z < 0 Then
            piano.Flip()
        End If

        'aggiungo il profilo di estrusione
        Dim profilo As New List(Of IfcCartesianPoint)
        For Each p In Points
            Dim p2d = piano.Project(p)
            Dim p1 = New IfcCartesianPoint(host.Database, p2d.X, p2d.Y)
            profilo.Add(p1)
        Next

        ' An IfcPolyline is closed by repeating the first point as the last one.
        profilo.Add(profilo(0))
        Dim profil As New IfcPolyline(profilo)

        'crea profilo
        Dim profiloFalda As New IfcArbitraryClosedProfileDef(nome, profil)
        profiloFalda.ProfileType = IfcProfileTypeEnum.AREA

        'crea posizione
        Dim ips As New IfcCartesianPoint(host.Database, 0, 0, 0)

        'estruzione
        Dim extr As New IfcExtrudedAreaSolid(profiloFalda, New IfcAxis2Placement3D(ips), New IfcDirection(host.Database, 0, 0, 1), altezza)
        Dim reppa As New IfcShapeRepresentation(extr)
        reppa.RepresentationType = "SweptSolid"
        reppa.RepresentationIdentifier = "Body"

        Dim dps As New IfcProductDefinitionShape(reppa)
        f.Representation = dps

        Return f


    End Function



    ''' <summary>
    ''' Creates a new IFC4 database for the design transfer view and stores it in the class field
    ''' model, then creates the site, kept in the field site, under a project whose length unit is
    ''' millimetre; the returned database is the object held in model.
    ''' </summary>
    Public Function CreateandInitModel(projectName As String) As DatabaseIfc
        model = New DatabaseIfc(True, ModelView.Ifc4DesignTransfer)
        model.FileName = projectName
        model.Factory.ApplicationDeveloper = "Studio Esempio srl"
        model.Factory.ApplicationFullName = "BRALEREX"

        site = New IfcSite(model, "Site")
        Dim proj = New IfcProject(site, projectName, IfcUnitAssignment.Length.Millimetre)

        Return model

    End Function


    ''' <summary>
    ''' Builds a slab from a planar outline with optional holes, expressed in the 2D frame of their
    ''' own plane and extruded by spessore along that plane's normal, placed at punti(0) in global
    ''' coordinates. Returns Nothing when no valid plane is found; the first Plane call needs at
    ''' least three points.
    ''' </summary>
    Public Function CreateSlabAB(host As IfcProduct, name As String, punti As List(Of Point3D), fori As List(Of List(Of Point3D)), spessore As Double, strato As Opaca, Optional estradosso As Boolean = False) As IfcSlab
        Dim ipfsla = New IfcCartesianPoint(host.Database, 0, 0, 0)
        Dim ipafsla As New IfcAxis2Placement3D(ipfsla)
        Dim profilo As New List(Of IfcCartesianPoint)

        'calcolo piano
        Dim piano = New Plane(punti(0), punti(1), punti(2))
        ' Collinear points give an invalid plane, so the third point moves along the list until
        ' punti(0), punti(1) and punti(k) span one.
        For k = 2 To punti.Count - 1
            piano = New Plane(punti(0), punti(1), punti(k))
            If piano.IsValid Then Exit For
        Next

        If Not piano.IsValid Then
            'non ha trovato un piano valido
            Return Nothing
        End If

        ' Flipping makes the normal point upward for sloped or horizontal outlines, so the
        ' extrusion and the layer stack go up; a vertical outline with normal Z exactly 0 keeps
        ' its computed normal.
        If piano.Equation.Z < 0 Then
            piano.Flip()
        End If

        'aggiungo il profilo di estrusione
        For Each p In punti
            ' Projection drops the out-of-plane component, giving 2D coordinates in the plane's
            ' frame that the placement below maps back into 3D.
            Dim p2d = piano.Project(p)
            Dim p1 = New IfcCartesianPoint(host.Database, p2d.X, p2d.Y)
            profilo.Add(p1)
        Next

        profilo.Add(profilo(0))
        Dim profil As New IfcPolyline(profilo)

        Dim profiliInterni As New List(Of IfcCurve)

        If Not IsNothing(fori) Then
            For j = 0 To fori.Count - 1
                Dim p As New List(Of IfcCartesianPoint)
                ' Holes are projected into the same plane as the outline so their coordinates
                ' share its frame.
                For Each pp In fori(j)
                    Dim p2d = piano.Project(pp)
                    Dim p1 = New IfcCartesianPoint(host.Database, p2d.X, p2d.Y)
                    p.Add(p1)
                Next
                p.Add(p(0))
                Dim profilFori As New IfcPolyline(p)
                profiliInterni.Add(profilFori)
            Next
        End If
        'crea profilo con o senza finestre
        Dim profiloPortante As IfcArbitraryClosedProfileDef
        ' A missing or empty hole list gives a plain closed profile; any hole makes a profile with
        ' voids.
        If Not IsNothing(fori) AndAlso fori.Count > 0 Then
            profiloPortante = New IfcArbitraryProfileDefWithVoids("", profil, profiliInterni)
            profiloPortante.ProfileType = IfcProfileTypeEnum.AREA
        Else
            profiloPortante = New IfcArbitraryClosedProfileDef("", profil)
            profiloPortante.ProfileType = IfcProfileTypeEnum.AREA
        End If
        'estrusione
        Dim extr As New IfcExtrudedAreaSolid(profiloPortante, New IfcDirection(host.Database, 0, 0, 1), spessore)

        'posizionamento
        Dim ParivPD = New IfcAxis2Placement3D(ipfsla)

        Dim reppa As New IfcShapeRepresentation(extr)
        Dim dps As New IfcProductDefinitionShape(reppa)

        Dim punto As IfcCartesianPoint
        ' With estradosso the given points mark the top face: the origin is moved back by spessore
        ' along the normal so the extrusion ends on the points. Example: horizontal slab, normal
        ' (0,0,1), spessore 300, punti(0).Z 3000 gives origin Z 2700 and top at 3000.
        If estradosso Then
            punto = New IfcCartesianPoint(host.Database, punti(0).X - spessore * piano.AxisZ.X, punti(0).Y - spessore * piano.AxisZ.Y, punti(0).Z - spessore * piano.AxisZ.Z)
        Else
            punto = New IfcCartesianPoint(host.Database, punti(0).X, punti(0).Y, punti(0).Z)
        End If
        Dim direzione1 = New IfcDirection(host.Database, piano.AxisZ.X, piano.AxisZ.Y, piano.AxisZ.Z)
        Dim direzione As New IfcDirection(host.Database, piano.AxisX.X, piano.AxisX.Y, piano.AxisX.Z)

        ' Local Z is the plane normal and local X the plane's X axis, the same axes the profile
        ' was projected with.
        Dim parivaxis As New IfcAxis2Placement3D(punto, direzione1, direzione)

        Dim lpppm As New IfcLocalPlacement(parivaxis) 'placement coordinate globali, con posizionatore locale

        Dim ifcCurtainPane = New IfcSlab(host, lpppm, dps)

        ifcCurtainPane.Name = name
        ifcCurtainPane.PredefinedType = IfcSlabTypeEnum.NOTDEFINED

        Dim layerSet = AddMaterialLayerSet(strato, ifcCurtainPane.Database)
        ' Layers are stacked along local Z (AXIS3) in the positive sense from offset 0, that is
        ' from the base of the extrusion upward along the normal.
        Dim layerUsage As New IfcMaterialLayerSetUsage(layerSet, IfcLayerSetDirectionEnum.AXIS3, IfcDirectionSenseEnum.POSITIVE, 0)

        ifcCurtainPane.SetMaterial(layerUsage)

        Return ifcCurtainPane

    End Function

    ''' <summary>
    ''' Creates a zone grouping no spaces, wrapping a new spatial zone of the same name, with codice
    ''' as description and a property set holding one enumerated property built from a regular time
    ''' series of a single integer value.
    ''' </summary>
    Private Function CreateZona(host As IfcProduct, nome As String, codice As String) As IfcZone

        Dim ifcs = New IfcSpatialZone(host.Database, nome)
        Dim classif As New IfcZone(ifcs, nome, New List(Of IfcSpace))
        classif.Description = codice

        'crea serie temporale
        Dim iva As New List(Of IfcTimeSeriesValue)
        Dim tmsc As New IfcTimeSeriesValue
        tmsc.ListValues.Add(New IfcInteger(1))
        iva.Add(tmsc)
        Dim tms = New IfcRegularTimeSeries("prova", New Date(1990, 12, 21), New Date(2021, 3, 22), IfcTimeSeriesDataTypeEnum.DISCRETE, IfcDataOriginEnum.PREDICTED, 1, iva)

        'prop complessa
        Dim propCom As New IfcComplexProperty(host.Database, "cp", "un")
        Dim pz = New IfcPropertySet(classif, "bubu")

        'aggiunge prop enum
        pz.AddProperty(New IfcPropertyEnumeratedValue(host.Database, "zizi", tms))

        Return classif


    End Function

    ''' <summary>
    ''' Builds a space from its floor polygon, using only X and Y of punti, extruded upward from the
    ''' lowest floor Z. Without roof polygons the height is altezza; with them the solid is made
    ''' tall enough to reach the highest roof point and is then cut by one plane per roof polygon.
    ''' Roof coordinates are multiplied by c and raised by hstart, while floor points are used as
    ''' given.
    ''' </summary>
    Public Function CreateSpace(host As IfcProduct, name As String, punti As List(Of Point3D), altezza As Double, Sutile As Double, Volume As Double, ilLocale As TERMOLOG.Archivi.ElementiGrafici.Struttura, c As Double, hstart As Double) As IfcSpace
        ' Any runtime error in this method is ignored and execution continues with the following
        ' statement, so the method carries on past a failing step instead of throwing.
        On Error Resume Next

        Dim senzaCop = ilLocale.ListaPoligoniCoperture Is Nothing OrElse ilLocale.ListaPoligoniCoperture.Count = 0
        ' Stays at Single.MinValue when there are no roofs; it is only read in the roof branch.
        Dim zmax As Single = Single.MinValue

        'calcola quota massima delle coperture
        For Each poli In ilLocale.ListaPoligoniCoperture
            For Each pt In poli
                zmax = Math.Max(zmax, pt.Z)
            Next
        Next

        Dim uvmax As Vector3D = Nothing
        Dim zmin As Double = Double.MaxValue
        'crea profilo
        Dim profilazona As New List(Of IfcCartesianPoint)
        For Each p In punti
            Dim p1 = New IfcCartesianPoint(host.Database, p.X, p.Y)
            profilazona.Add(p1)
            zmin = Math.Min(zmin, p.Z)
        Next

        profilazona.Add(profilazona(0))
        Dim profilip As New IfcPolyline(profilazona)
        'crea profilo locale
        Dim profilolocale As New IfcArbitraryClosedProfileDef(name, profilip)
        profilolocale.OuterCurve = profilip
        profilolocale.ProfileType = IfcProfileTypeEnum.AREA
        Dim altezzainner As Double
        ' With roofs the height runs from zmin to the scaled top of the highest roof plus hstart,
        ' with 0.01 extra. Example: hstart 100, zmax 2.8, c 1000, zmin 100 gives 100 + 2800 - 100
        ' + 0.01 = 2800.01.
        If senzaCop Then
            'se non ci sono coperture leggero
            altezzainner = altezza
        Else
            'se ci sono le coperture altezzainner = altezza lordissima
            altezzainner = hstart + zmax * c - zmin + 0.01
        End If

        'estrusione
        Dim extr As New IfcExtrudedAreaSolid(profilolocale, New IfcDirection(host.Database, 0, 0, 1), altezzainner)
        ' The profile holds absolute X and Y and the space placement is the global origin, so the
        ' extrusion's own position lifts the solid to the lowest floor Z.
        Dim punto As New IfcCartesianPoint(host.Database, 0, 0, zmin)
        extr.Position = New IfcAxis2Placement3D(punto)
        Dim reppa As New IfcShapeRepresentation(extr)
        reppa.RepresentationIdentifier = "Body"
        If senzaCop Then
            'se non ci sono coperture leggero
            reppa.RepresentationType = "SweptSolid"
            ' Clearing and re-adding leaves extr as the only body item.
            reppa.Items.Clear()
            reppa.Items.Add(extr)
        Else
            'extr (moltiplicata * c) clippata con le coperture+offsetz
            reppa.RepresentationType = "Clipping"
            Dim xmin As Double
            Dim ymin As Double
            Dim ll As New List(Of IfcBooleanClippingResult)
            ' Each clipping result wraps the previous one, so the last item is the extrusion cut
            ' by every roof plane. The first must wrap extr. A roof polygon without a planar mesh
            ' is skipped, and when none is left the plain extrusion stays.
            For k = 0 To ilLocale.ListaPoligoniCoperture.Count - 1
                Dim minimoz As Double = Double.MaxValue
                Dim profilo As New List(Of IfcCartesianPoint)
                For j = 0 To ilLocale.ListaPoligoniCoperture(k).Count - 1
                    If ilLocale.ListaPoligoniCoperture(k)(j).Z < minimoz Then
                        minimoz = ilLocale.ListaPoligoniCoperture(k)(j).Z
                    End If
                    ' Roof vertices are scaled by c into the units of the extrusion height; their
                    ' Z only enters through the plane origin below.
                    Dim cc = New IfcCartesianPoint(host.Database, ilLocale.ListaPoligoniCoperture(k)(j).X * c - xmin, ilLocale.ListaPoligoniCoperture(k)(j).Y * c - ymin)
                    profilo.Add(cc)
                Next
                'aggiusta normale
                Dim profil As New IfcPolyline(profilo)
                ' A planar mesh of the roof polygon gives the plane normal from its first normal
                ' and an in-plane reference direction from the first triangle's first edge; a
                ' polygon that yields no mesh is skipped.
                Dim meshPiano = Mesh.CreatePlanar(ilLocale.ListaPoligoniCoperture(k), Mesh.natureType.Smooth)
                Dim uvmaxnew As Vector3D = Nothing
                Dim uv2max As Vector3D = Nothing
                If Not meshPiano Is Nothing Then
                    meshPiano.Regen(0.01)
                    uvmaxnew = meshPiano.Normals(0)
                    uv2max = New Vector3D(meshPiano.Vertices(meshPiano.Triangles(0).V1), meshPiano.Vertices(meshPiano.Triangles(0).V2))
                    uvmaxnew.Normalize()
                End If
                If uvmaxnew Is Nothing OrElse uv2max Is Nothing Then Continue For
                Dim direzioneFalda = New IfcDirection(host.Database, uvmaxnew.X, uvmaxnew.Y, uvmaxnew.Z)
                Dim direzione2 = New IfcDirection(host.Database, uv2max.X, uv2max.Y, uv2max.Z)
                ' The plane passes through the first roof vertex, scaled and raised by hstart,
                ' then lowered by 0.001*c so the cut lies just under the roof surface.
                Dim ax = New IfcAxis2Placement3D(New IfcCartesianPoint(host.Database, profil.Points(0).Coordinates(0), profil.Points(0).Coordinates(1), ilLocale.ListaPoligoniCoperture(k)(0).Z * c + hstart - 0.001 * c), direzioneFalda, direzione2)
                Dim plan As New IfcPlane(ax)
                ' With AgreementFlag False the half space lies on the side the normal points to;
                ' the clipping removes it and keeps the part of the solid on the other side of the
                ' roof plane.
                Dim glr As New IfcHalfSpaceSolid(plan, False)
                Dim bcr As IfcBooleanClippingResult
                If ll.Count = 0 Then
                    bcr = New IfcBooleanClippingResult(extr, glr)
                Else
                    bcr = New IfcBooleanClippingResult(ll.Last, glr)
                End If
                ll.Add(bcr)
            Next
            If ll.Count > 0 Then
                reppa.Items.Clear()
                reppa.Items.Add(ll.Last)
            End If
        End If

        ' The body representation and a 2D footprint built from the same floor polyline both go
        ' into the product shape.
        Dim dps As New IfcProductDefinitionShape(reppa)
        'footprint
        Dim regp As New IfcShapeRepresentation(profilip)
        regp.RepresentationIdentifier = "FootPrint"
        regp.RepresentationType = "Curve2D"
        dps.Representations.Add(regp)

        Dim ips = New IfcCartesianPoint(host.Database, 0, 0, 0)
        Dim direzione1 = New IfcDirection(host.Database, 0, 0, 1)
        Dim direzione As New IfcDirection(host.Database, 1, 0, 0)

        ' Identity placement at the global origin, since the geometry above is already in global
        ' coordinates.
        Dim ipax As New IfcAxis2Placement3D(ips, direzione1, direzione)

        Dim lp As New IfcLocalPlacement(ipax) 'placement coordinate globali, con posizionatore locale

        Dim classif As New IfcSpace(host, name, lp, dps)
        classif.Name = name
        classif.LongName = name
        classif.CompositionType = IfcElementCompositionEnum.ELEMENT
        ' The floor elevation is taken from the first floor point, not from zmin.
        classif.ElevationWithFlooring = punti(0).Z
        ' Base quantities are attached only when the class flag NuovoIFC is set; net area and net
        ' volume are added whenever it is, average net height only when Sutile is positive.
        If NuovoIFC Then

            Dim qut = New IfcQuantityArea(host.Database, "Superficie utile", Sutile)
            qut.Description = "Superficie utile"
            Dim qvt = New IfcQuantityVolume(host.Database, "Volume netto", Volume)
            qvt.Description = "Volume netto"
            Dim quantita As New List(Of IfcPhysicalQuantity) From {qut, qvt}

            If Sutile > 0 Then
                ' Average net height is Volume / Sutile, e.g. 75 over 25 gives 3; the positive
                ' check avoids dividing by zero.
                Dim QAN = New IfcQuantityLength(host.Database, "Altezza netta media", Volume / Sutile)
                Dim altNetta = New IfcLengthMeasure(Volume / Sutile)
                QAN.Description = "Altezza netta media"
                Dim sqi = New IfcSIUnit(host.Database, IfcUnitEnum.LENGTHUNIT, IfcSIPrefix.MILLI, IfcSIUnitName.METRE)
                QAN.Unit = sqi
                quantita.Add(QAN)
            End If
            ' Passing classif relates this BaseQuantities set to the space.
            Dim eqSpazio = New IfcElementQuantity(classif, "BaseQuantities", quantita)
        End If
        Return classif
    End Function


End Class

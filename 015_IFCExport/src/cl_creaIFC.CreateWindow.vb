' Helpers for exporting building data to IFC with GeometryGym: trimming undefined layers,
' projecting points into a wall-aligned 2D frame, deriving a level's height, and building
' IfcWindow entities. Both CreateWindow overloads follow the same path. They place the window
' relative to the opening's placement, build a frame profile whose voids are the glass panes, and
' extrude it through the frame thickness. The solid is wrapped in a representation map used
' through an identity mapped item. The window is then linked to the opening by a fills relation,
' typed with NomeStru and given Pset_WindowCommon values, plus quantities when NuovoIFC is True.
Imports GeometryGym.Ifc
Imports devDept.Eyeshot
Imports devDept.Geometry
Imports System.Resources
Imports BRALEREX
Partial Public Class cl_creaIFC

    ''' <summary>
    ''' Trims an undefined material from the start and from the end of the layer list, changing the
    ''' passed object in place and returning that same object.
    ''' </summary>
    Private Function PurgaStrati(strati As Archivi.Elementi.Opaca) As Archivi.Elementi.Opaca
        ' Errors, such as indexing an empty Materiali list, are not raised to the caller.
        On Error Resume Next
        If strati.Materiali(0).Tipo = Archivi.Elementi.Materiale.TipoMateriale.Indefinito Then strati.Materiali.RemoveAt(0)
        ' The count check matters because the first removal can empty a one-item list; a single
        ' Indefinito layer ends as an empty list.
        If strati.Materiali.Count > 0 Then
            If strati.Materiali(strati.Materiali.Count - 1).Tipo = Archivi.Elementi.Materiale.TipoMateriale.Indefinito Then strati.Materiali.RemoveAt(strati.Materiali.Count - 1)
        End If
        Return strati
    End Function

    ''' <summary>
    ''' Projects points into a plane frame whose X axis runs from the first point to the second in
    ''' plan, returning 2D coordinates with Z set to 0.
    ''' </summary>
    Private Function CoordinateLocali(punti As List(Of Point3D), Optional agreement As Boolean = True) As List(Of Point3D)
        On Error Resume Next
        ' Point3D is read through its Point2D view to get X and Y; at least two points are needed
        ' to define the axis.
        Dim X As New WW.Math.Vector3D(CType(punti(1), devDept.Geometry.Point2D).X - CType(punti(0), devDept.Geometry.Point2D).X, CType(punti(1), devDept.Geometry.Point2D).Y - CType(punti(0), devDept.Geometry.Point2D).Y, 0)
        X.Normalize()
        Dim A As WW.Math.Matrix4D
        A = New WW.Math.Matrix4D
        A.M00 = X.X
        A.M01 = X.Y
        A.M02 = X.Z
        ' Y is Z cross X, which is X turned 90 degrees counter-clockwise in plan: for points (0,0)
        ' and (3,4), X is (0.6,0.8,0) and Y is (-0.8,0.6,0).
        Dim Y As WW.Math.Vector3D = WW.Math.Vector3D.CrossProduct(New WW.Math.Vector3D(0, 0, 1), X)
        ' With agreement False the frame is mirrored, so projected Y values change sign.
        If agreement = False Then Y = -Y
        A.M10 = Y.X
        A.M11 = Y.Y
        A.M12 = Y.Z
        ' The third row keeps Z unchanged; no translation entries are set, so the frame is not
        ' moved to the first point.
        A.M22 = 1
        A.M33 = 1

        Dim P As New WW.Math.Geometry.Polygon3D
        For I = 0 To punti.Count - 1
            P.Add(New WW.Math.Point3D(CType(punti(I), devDept.Geometry.Point2D).X, CType(punti(I), devDept.Geometry.Point2D).Y, punti(I).Z))
        Next
        Dim P2 As WW.Math.Geometry.Polygon2D = P.GetProjection2D(A)
        Dim lista As New List(Of Point3D)
        For I = 0 To P2.Count - 1
            lista.Add(New devDept.Geometry.Point3D(P2(I).X, P2(I).Y, 0))
        Next
        Return lista
    End Function

    ''' <summary>
    ''' Returns the gross height of a level for the given floor index and passes back through
    ''' staccatidi the part of it that lies below the net height.
    ''' </summary>
    Private Function GetHimp(lEdificio As Archivi.Edificio.Edificio, livello As Archivi.Edificio.Livello, piano As Integer, Optional ByRef staccatidi As Single = 0) As Single
        On Error Resume Next
        Dim hSof As Single
        Dim hPav As Single
        ' A floor or ceiling whose SofDove or PavDove is beyond ZNR contributes half its
        ' thickness; otherwise it contributes the full thickness.
        If livello.SofDove > Archivi.Edificio.Livello.E_DOVE_DISPERDO.ZNR Then : hSof = 2
        Else : hSof = 1
        End If
        If livello.PavDove > Archivi.Edificio.Livello.E_DOVE_DISPERDO.ZNR Then : hPav = 2
        Else : hPav = 1
        End If

        ' Reset first so the AlNetto path passes back 0.
        staccatidi = 0
        If lEdificio.AlNetto = True Then Return livello.hNetta
        If lEdificio.Livelli.Count > 1 Then
            If piano = 0 Then
                ' Bottom floor: the ceiling always counts half. With hNetta 270, hPav 30, hSof 30
                ' and both below ZNR, the result is 270+30+15=315 and staccatidi is 30.
                Dim HImp = livello.hNetta + (livello.hPav / hPav) + (livello.hSof * 0.5)
                staccatidi = livello.hPav / hPav
                Return HImp
            ElseIf piano = lEdificio.Livelli.Count - 1 Then

                ' Top floor: the slab below always counts half, so the same numbers give
                ' 270+15+30=315 with staccatidi 15.
                Dim HImp = livello.hNetta + (livello.hPav * 0.5) + (livello.hSof / hSof)
                staccatidi = livello.hPav * 0.5
                Return HImp
            Else
                Dim HImp = livello.hNetta + (livello.hPav / hPav) + (livello.hSof / hSof)
                staccatidi = livello.hPav / hPav
                Return HImp
            End If

        Else
            ' A single-level building is treated like a middle floor, for example 270+30+30=330.
            Dim HImp = livello.hNetta + (livello.hPav / hPav) + (livello.hSof / hSof)
            staccatidi = livello.hPav / hPav
            Return HImp
        End If

        ' Reached only if execution passes every Return above.
        Return -1
    End Function
    ''' <summary>
    ''' Builds a rectangular window frame with a grid of (nr_vert+1) by (nr_oriz+1) glass voids and
    ''' attaches it to the opening and its wall's model.
    ''' </summary>
    Function CreateWindow(host As IfcProduct, apertura As IfcOpeningElement, muro As IfcWall, name As String, lunghezza As Double, spessore As Double, altezza As Double, offset As Double, nr_oriz As Integer, nr_vert As Integer, spes_telaio As Double, larg_telaio As Double, Spes_telaioV As Double, Spes_telaioH As Double, spes_telaio_sx As Double, spes_telaio_dx As Double, spes_telaio_top As Double, spes_telaio_bot As Double, inverti As Boolean, U As Double, glaz As Double, NomeStru As String, posizione As Point3D, direzione As Vector3D) As IfcWindow
        Dim Larg_ap As Double = lunghezza
        Dim Alt_ap As Double = altezza
        Dim X As Double = 0
        Dim Y As Double = 0
        ' Centres the frame thickness in the wall and shifts it by offset: a 300 wall with a 70
        ' frame gives Z=115, so the frame spans 115 to 185 around the 150 midline.
        Dim Z As Double = (spessore / 2) - (spes_telaio / 2) + offset
        Dim origine = New GeometryGym.Ifc.IfcCartesianPoint(muro.Database, X, Y, Z)
        Dim aip = New IfcAxis2Placement3D(origine)
        aip.Axis = New IfcDirection(muro.Database, 0, 0, 1)
        aip.RefDirection = New IfcDirection(muro.Database, 1, 0, 0)
        Dim po = New IfcLocalPlacement(aip)
        po.PlacementRelTo = apertura.ObjectPlacement
        Dim origin = New IfcCartesianPoint(muro.Database, 0, 0, 0)
        Dim mapOrigin = New IfcCartesianTransformationOperator3D(origin)
        mapOrigin.Scale = 1


        Dim locP As New IfcAxis2Placement3D(New IfcCartesianPoint(muro.Database, 0, 0, 0))
        Dim normP As New IfcDirection(muro.Database, 0, 0, 1)

        Dim Ip0 = New IfcCartesianPoint(muro.Database, 0, 0)
        ' In the profile, the first coordinate runs along the height and the second along the
        ' width.
        Dim Ip1 = New IfcCartesianPoint(muro.Database, altezza, 0)
        Dim Ip2 = New IfcCartesianPoint(muro.Database, altezza, lunghezza)
        Dim Ip3 = New IfcCartesianPoint(muro.Database, 0, lunghezza)
        ' Repeating the first point closes the outline.
        Dim Ip4 = New IfcCartesianPoint(muro.Database, 0, 0)


        Dim Points As New List(Of IfcCartesianPoint) From {Ip0, Ip1, Ip2, Ip3, Ip4}
        Dim SideP As New IfcPolyline(Points)
        Dim cavo As New List(Of IfcPolyline)

        ' Width of each pane column: with lunghezza 1200, side frames of 60, one vertical mullion
        ' of 80, the result is (1200-120-80)/2=500.
        Dim Vetro_Vert = (lunghezza - (spes_telaio_sx + spes_telaio_dx) - nr_vert * Spes_telaioV) / (nr_vert + 1)
        Dim Vetro_Oriz = (altezza - (spes_telaio_top + spes_telaio_bot) - nr_oriz * Spes_telaioH) / (nr_oriz + 1)
        ' inverti decides which side frame the first column starts from.
        Dim Y_dx As Double = IIf(inverti = True, spes_telaio_dx, spes_telaio_sx)

        ' Columns are outer and rows inner, so Z_sotto restarts at the bottom frame for each
        ' column.
        For j = 0 To nr_vert
            Dim Z_sotto = spes_telaio_bot
            For i = 0 To nr_oriz
                Points = New List(Of IfcCartesianPoint)

                Dim vertice11 = New IfcCartesianPoint(muro.Database, Z_sotto, Y_dx)
                Dim vertice12 = New IfcCartesianPoint(muro.Database, Z_sotto + Vetro_Oriz, Y_dx)
                Dim vertice13 = New IfcCartesianPoint(muro.Database, Z_sotto + Vetro_Oriz, Y_dx + Vetro_Vert)
                Dim vertice14 = New IfcCartesianPoint(muro.Database, Z_sotto, Y_dx + Vetro_Vert)
                Dim vertice15 = New IfcCartesianPoint(muro.Database, Z_sotto, Y_dx)

                Points.Add(vertice11)
                Points.Add(vertice12)
                Points.Add(vertice13)
                Points.Add(vertice14)
                Points.Add(vertice15)

                Dim Side1 = New IfcPolyline(Points)

                Z_sotto = Z_sotto + Vetro_Oriz + Spes_telaioH
                cavo.Add(Side1)
            Next

            ' The next column starts past one pane and one mullion: 60+500+80=640 in the example
            ' above.
            Y_dx = Y_dx + Vetro_Vert + Spes_telaioV
        Next

        ' The outer rectangle minus the pane voids leaves only the frame material.
        Dim Sol1 = New IfcArbitraryProfileDefWithVoids("Telaio", SideP, cavo)
        Sol1.ProfileName = "Telaio"
        Sol1.ProfileType = IfcProfileTypeEnum.AREA

        ' Extruded along local Z by the frame thickness, so the frame depth lies across the wall.
        Dim esBox1 = New IfcExtrudedAreaSolid(Sol1, locP, normP, spes_telaio)

        Dim Shape = New IfcShapeRepresentation(esBox1)
        Shape.RepresentationType = "SweptSolid"
        Shape.RepresentationIdentifier = "Body"
        Dim aipOrigin = New IfcAxis2Placement3D(New IfcCartesianPoint(muro.Database, 0, 0, 0))
        Dim repMapOrigin = New IfcRepresentationMap(aipOrigin, Shape)
        ' mapOrigin has origin 0 and scale 1, so the mapped item reproduces the shape without
        ' moving it.
        Dim MI = New IfcMappedItem(repMapOrigin, mapOrigin)
        Dim ShapeOrigin = New IfcShapeRepresentation(MI)
        ShapeOrigin.RepresentationType = "MappedRepresentation"
        ShapeOrigin.RepresentationIdentifier = "Body"
        Dim sut = New IfcProductDefinitionShape(ShapeOrigin)
        Dim WI = New IfcWindow(host, po, sut)
        WI.Name = name
        WI.OverallWidth = lunghezza
        WI.OverallHeight = altezza
        ' Links the window to the opening it fills; the type relation below assigns a window type
        ' named NomeStru.
        Dim reWI = New IfcRelFillsElement(apertura, WI)
        Dim [type] = New IfcWindowType(muro.Database, NomeStru, (IfcWindowTypeEnum.WINDOW))
        Dim net = New IfcRelDefinesByType(WI, [type])

        Dim Pset = New IfcPropertySet(WI, "Pset_WindowCommon")
        Pset.AddProperty(New IfcPropertySingleValue(muro.Database, "ThermalTransmittance", New IfcThermalTransmittanceMeasure(U)))
        Pset.AddProperty(New IfcPropertySingleValue(muro.Database, "AcousticRating", "30"))

        ' IsExternal is added only when the wall already has both Pset_WindowCommon and an
        ' IsExternal property.
        If Not muro.FindPropertySet("Pset_WindowCommon") Is Nothing Then
            If Not muro.FindProperty("IsExternal") Is Nothing Then Pset.AddProperty(New IfcPropertySingleValue(muro.Database, "IsExternal", True))
        End If
        ' A fraction of 1 or more is left out of the property set.
        If glaz < 1 Then Pset.AddProperty(New IfcPropertySingleValue(muro.Database, "GlazingAreaFraction", glaz))
        If NuovoIFC = True Then
            Dim ql0 = New IfcQuantityLength(muro.Database, "Altezza", altezza / 1000)
            Dim unita = New IfcSIUnit(muro.Database, IfcUnitEnum.LENGTHUNIT, IfcSIPrefix.NONE, IfcSIUnitName.METRE)
            ql0.Unit = unita
            ql0.Description = "Altezza"
            ql0 = New IfcQuantityLength(muro.Database, "Lunghezza", lunghezza / 1000)
            unita = New IfcSIUnit(muro.Database, IfcUnitEnum.LENGTHUNIT, IfcSIPrefix.NONE, IfcSIUnitName.METRE)
            ql0.Unit = unita
            ql0.Description = "Lunghezza"
            ' Perimeter for 1200 x 1500 is (1200+1500)*2/1000=5.4.
            ql0 = New IfcQuantityLength(muro.Database, "Perimetro", (lunghezza + altezza) * 2 / 1000)
            unita = New IfcSIUnit(muro.Database, IfcUnitEnum.LENGTHUNIT, IfcSIPrefix.NONE, IfcSIUnitName.METRE)
            ql0.Unit = unita
            ql0.Description = "Perimetro"
            ' The area is divided by 1000*1000, so 1200 x 1500 gives 1.8 square metres. The length
            ' quantities are divided by 1000.
            Dim qa0 = New IfcQuantityArea(muro.Database, "Area", lunghezza * altezza / (1000 * 1000))
            unita = New IfcSIUnit(muro.Database, IfcUnitEnum.AREAUNIT, IfcSIPrefix.NONE, IfcSIUnitName.SQUARE_METRE)
            qa0.Unit = unita
            qa0.Description = "Area"
        End If

        Return WI

    End Function

    ''' <summary>
    ''' Builds a window whose frame outline and glass voids come from given polygons scaled by molt,
    ''' rather than from a regular grid.
    ''' </summary>
    Function CreateWindow(host As IfcProduct, apertura As IfcOpeningElement, muro As IfcWall, name As String, lunghezza As Double, spessore As Double, altezza As Double, offset As Double, nr_oriz As Integer, nr_vert As Integer, spes_telaio As Double, larg_telaio As Double, Spes_telaioV As Double, Spes_telaioH As Double, spes_telaio_sx As Double, spes_telaio_dx As Double, spes_telaio_top As Double, spes_telaio_bot As Double, inverti As Boolean, poligonoEsterno As Archivi.Elementi.Finestra.POLIGONOR, poligoniInterni As List(Of Archivi.Elementi.Finestra.POLIGONOR), molt As Double, U As Double, glaz As Double, NomeStru As String) As IfcWindow
        Dim Larg_ap As Double = lunghezza
        Dim Alt_ap As Double = altezza
        Dim X As Double = 0
        Dim Y As Double = 0
        ' The same centring in the wall thickness as the rectangular overload.
        Dim Z As Double = (spessore / 2) - (spes_telaio / 2) + offset
        Dim origine = New GeometryGym.Ifc.IfcCartesianPoint(muro.Database, X, Y, Z)
        Dim aip = New IfcAxis2Placement3D(origine)
        Dim po = New IfcLocalPlacement(aip)
        po.PlacementRelTo = apertura.ObjectPlacement
        Dim origin = New IfcCartesianPoint(muro.Database, 0, 0, 0)
        Dim mapOrigin = New IfcCartesianTransformationOperator3D(origin)
        ' Explicit local origin at 0 with scale 1 keeps the mapping an identity.
        mapOrigin.LocalOrigin = origin
        mapOrigin.Scale = 1


        Dim locP As New IfcAxis2Placement3D(New IfcCartesianPoint(muro.Database, 0, 0, 0))
        Dim normP As New IfcDirection(muro.Database, 0, 0, 1)

        Dim locP1 As New IfcAxis2Placement3D(New IfcCartesianPoint(muro.Database, 0, 0, 0))

        Dim Points As New List(Of IfcCartesianPoint)
        For j = 0 To poligonoEsterno.punti.Count - 1
            ' Source Y is flipped and measured down from altezza: with molt 10, altezza 1500 and
            ' point (50,20), the IFC point is (1300,500).
            Dim pos = New IfcCartesianPoint(muro.Database, (-poligonoEsterno.punti(j).Y * molt) + altezza, CType((CType(poligonoEsterno.punti(j).X, Double) * molt), Double))
            Points.Add(pos)
        Next

        ' The polyline uses the polygon points as given, with no closing point added here.
        Dim profile0 = New IfcPolyline(Points)

        '---------------fori
        Dim cavo As New List(Of IfcPolyline)
        ' Each inner polygon becomes one void in the frame profile, in list order.
        For cnt = 0 To poligoniInterni.Count - 1
            Points = New List(Of IfcCartesianPoint)
            For jj = 0 To poligoniInterni(cnt).punti.Count - 1
                Dim pos = New IfcCartesianPoint(muro.Database, (-poligoniInterni(cnt).punti(jj).Y * molt) + altezza, CType((CType(poligoniInterni(cnt).punti(jj).X, Double) * molt), Double))
                Points.Add(pos)
            Next
            Dim profilec0 = New IfcPolyline(Points)
            cavo.Add(profilec0)
        Next
        '---------------
        Dim WP = New IfcArbitraryProfileDefWithVoids("Telaio", profile0, cavo)
        WP.ProfileName = "Telaio"
        WP.ProfileType = IfcProfileTypeEnum.AREA
        Dim esBox1 = New IfcExtrudedAreaSolid(WP, locP, normP, spes_telaio)
        Dim Shape = New IfcShapeRepresentation(esBox1)
        Shape.RepresentationType = "SweptSolid"
        Shape.RepresentationIdentifier = "Body"
        Dim repMapOrigin = New IfcRepresentationMap(locP1, Shape)
        Dim MI = New IfcMappedItem(repMapOrigin, mapOrigin)
        Dim ShapeOrigin = New IfcShapeRepresentation(MI)
        ShapeOrigin.RepresentationType = "MappedRepresentation"
        ShapeOrigin.RepresentationIdentifier = "Body"
        Dim sut = New IfcProductDefinitionShape(ShapeOrigin)
        Dim WI = New IfcWindow(host, po, sut)
        WI.Name = name
        WI.OverallWidth = lunghezza
        WI.OverallHeight = altezza
        Dim reWI = New IfcRelFillsElement(apertura, WI)
        Dim [type] = New IfcWindowType(muro.Database, NomeStru, (IfcWindowTypeEnum.WINDOW))  ''vedi IfcWindowTypeEnum 

        Dim net = New IfcRelDefinesByType(WI, [type])

        Dim Pset = New IfcPropertySet(WI, "Pset_WindowCommon")
        Pset.AddProperty(New IfcPropertySingleValue(muro.Database, "ThermalTransmittance", New IfcThermalTransmittanceMeasure(U)))
        Pset.AddProperty(New IfcPropertySingleValue(muro.Database, "AcousticRating", "30"))

        If Not muro.FindPropertySet("Pset_WindowCommon") Is Nothing Then
            If Not muro.FindProperty("IsExternal") Is Nothing Then Pset.AddProperty(New IfcPropertySingleValue(muro.Database, "IsExternal", True))
        End If
        ' As in the other overload, a glazing fraction of 1 or more is omitted.
        If glaz < 1 Then Pset.AddProperty(New IfcPropertySingleValue(muro.Database, "GlazingAreaFraction", glaz))
        If NuovoIFC = True Then
            ' The perimeter is the outer polygon's Lunghezza divided by 100, and the area is its
            ' Area() as returned; neither is scaled by molt.
            Dim ql0 = New IfcQuantityLength(muro.Database, "Perimetro", (poligonoEsterno.Lunghezza / 100))
            Dim unita = New IfcSIUnit(muro.Database, IfcUnitEnum.LENGTHUNIT, IfcSIPrefix.NONE, IfcSIUnitName.METRE)
            ql0.Unit = unita
            ql0.Description = "Perimetro"
            Dim qa0 = New IfcQuantityArea(muro.Database, "Area", poligonoEsterno.Area())
            unita = New IfcSIUnit(muro.Database, IfcUnitEnum.AREAUNIT, IfcSIPrefix.NONE, IfcSIUnitName.SQUARE_METRE)
            qa0.Unit = unita
            qa0.Description = "Area"
        End If

        Return WI

    End Function

End Class

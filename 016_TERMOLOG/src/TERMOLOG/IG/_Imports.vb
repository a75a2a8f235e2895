' Imports a gbXML model into the current project. After an optional wizard, it clears the
' project's buildings, then creates thermal zones, levels, rooms, unconditioned zones, opaque
' structures, windows, doors, skylights, overhangs and shading obstacles. These go into the global
' building model and into the relational SQL CE database. The work runs in strict order, and every
' pass shares dictionaries keyed by gbXML ids. The first pass over the document's top-level items
' only collects locations, buildings, spaces, storeys, surfaces and zones. Later passes turn
' storeys into levels, spaces into rooms, and surfaces into graphic elements, always looking up
' ids stored by earlier passes. Finally, imported constructions that no surface used, and zones
' marked unconditioned, are deleted from the database.
Imports System.Data.SqlServerCe
Imports WW.Math
Imports WW.Math.Geometry
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Strumenti

Namespace TERMOLOG.IG
    Partial Public Class Helper_gbXML

        ''' <summary>
        ''' Returns True only when it reaches the end. It returns the default False when the file is
        ''' missing, the wizard is cancelled or gbXML_Read gives Nothing. nomeDBRel is the
        ''' relational database that receives zones, rooms, structures and windows; skipwizard
        ''' bypasses the frmImportagbXML dialog.
        ''' </summary>
        Public Shared Function gbXML_Importa(ByVal nomefilexml As String, ByVal nomeDBRel As String, ByVal skipwizard As Boolean) As Boolean

            ' Filled through the last argument of gbXML_ConvertiPolyLoop for each surface polygon.
            ' It drives both the wall footprint extraction and the left/right alignment test.
            Dim normale As Vector3D
            Dim altitudine As Double
            ' Bx, By and Bz are never assigned here, so every level is created with 0 for them.
            ' quotaLivello is not reset between storeys, so a storey without a Level element
            ' reuses the previous storey's quota.
            Dim quotaLivello, Bx, By, Bz As Double
            ' Set while scanning space condition types. At the end they are inverted into the
            ' project flags saying the building has no cooling or ventilation system.
            Dim serv_RAFF, serv_VENT As Boolean
            Dim quotaMin As Double
            ' Opening geometry in metres, filled by gbXML_getRettangolo or by the opening's
            ' polygon. All of these are reset to zero before each surface item is inspected.
            Dim xApertura, yApertura, larghezza, altezza, spessore, hsottofinestra As Double
            Dim allineamento As Struttura.E_TIPO_ALLINEAMENTO
            Dim puntoMin, puntoMax, centrofinestra, centromuro As Point3D
            Dim tipoOpaca As Opaca.E_TIPO
            ' Survives across iterations of the level-height loop: the topmost level reuses the
            ' storey spacing or average room height computed for the level before it.
            Dim hLivello As Double
            ' rettangolo receives the flag from a surface's RectangularGeometry; rettangolocella
            ' receives the flag from an opening's RectangularGeometry.
            Dim rettangolo, rettangolocella As Boolean

            ' Any runtime error makes execution continue at the next statement. A failed lookup or
            ' conversion therefore leaves the variable it would have set at its previous value,
            ' and the import goes on.
            On Error Resume Next

            ' Leaves with the default return value False, before any project state is touched.
            If System.IO.File.Exists(nomefilexml) = False Then Exit Function

            Dim gb As GB_XML.gbXML
            Dim frm As frmStatus
            Dim elencoMateriali As Dictionary(Of String, Materiale)
            Dim collezioneMateriali As clCollezioneMateriali
            Dim elencoStrutture As Dictionary(Of String, Opaca)
            Dim elencoFinestre As Dictionary(Of String, Finestra)
            Dim PolyLoop As Polygon3D
            Dim PolyLoop2D As Polygon2D
            ' Rows of the projection matrix built below. Row 2 is all zeros, so projecting a 3D
            ' polygon through it drops Z and keeps X and Y.
            Dim matrice(3) As Vector4D
            Dim modelMatrix As Matrix4D
            Dim zoneNumber As Integer

            ' id zona (gbXML) --> indice zona
            Dim zone As Dictionary(Of String, Integer)
            ' Storey id to BuildingStorey. It is filled from the Building element, or with one
            ' synthetic storey under the key "" when the file has none.
            Dim localizzazioni As Dictionary(Of String, GB_XML.BuildingStorey)
            ' Space id to Space, taken from every Building; later passes resolve zoneIdRef,
            ' buildingStoreyIdRef and surface adjacencies through it.
            Dim locali As Dictionary(Of String, GB_XML.Space)
            ' Campus surfaces keyed by id. The first surface with a given id is kept, and surfaces
            ' of type Air are skipped when the structures are placed.
            Dim esternoSuperfici As Dictionary(Of String, GB_XML.Surface)
            ' Shade surfaces only, kept in file order for the obstacle pass at the end.
            Dim esternoOmbreggiatureSuperfici As List(Of GB_XML.Surface)
            ' Ids of shade surfaces already placed as horizontal overhangs; the obstacle pass
            ' skips them so the same slab is not imported twice.
            Dim slabbedslabs As List(Of String)
            Dim dbRel As SqlCeConnection
            Dim cap As String
            Dim Nome As String
            Dim NuovaCittà As Città
            Dim df As Double
            Dim volumeUnit As Double
            Dim areaUnit As Double
            Dim lengthUnit As Double
            Dim temperatureUnit As Double
            Dim xnumerolivelli As Integer

            ' The wizard is modal; any result other than OK aborts the import before the file is
            ' even parsed.
            If skipwizard = False Then
                Dim frmgb As New frmImportagbXML
                frmgb.nomeFile = nomefilexml
                If frmgb.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Else
                    Exit Function
                End If
            End If

            ' Parses the whole document into the generated GB_XML object graph; Nothing means the
            ' file could not be read as gbXML.
            gb = gbXML_Read(nomefilexml)
            If gb Is Nothing Then Exit Function

            ' The progress bar is advanced seven times in all, matching Maximum = 7. DoEvents
            ' after each step lets the form repaint while the import runs on the UI thread.
            frm = New frmStatus()
            frm.ProgressBar1.Value = 0
            frm.ProgressBar1.Maximum = 7
            frm.TopMost = True
            frm.AnnullaAbilitato = False
            frm.Show()
            frm.ProgressBar1.Increment(1)
            Application.DoEvents()

            ' Every Building element in the file adds one building, so any buildings already in
            ' the project are discarded first.
            ClGlobal.edificio.Edifici.Clear()

            ' Materials from the relational database keyed by name. When two materials share a
            ' name only the first one returned is kept, because later duplicates are skipped
            ' rather than overwriting it.
            elencoMateriali = New Dictionary(Of String, Materiale)
            collezioneMateriali = New clCollezioneMateriali()
            collezioneMateriali.RetrieveFromDB(nomeDBRel, False, "", False)
            For Each mat As Materiale In collezioneMateriali
                If elencoMateriali.ContainsKey(mat.Nome) = False Then
                    elencoMateriali.Add(mat.Nome, mat)
                End If
            Next

            ' Both stay Nothing until Importa_gbXML_Strutture. From then on they are read as
            ' dictionaries keyed by construction id plus a type suffix (for example "id-PARETE")
            ' and by window type id.
            elencoStrutture = Nothing
            elencoFinestre = Nothing

            clCollezione_ZoneRiscaldate.Elimina(nomeDBRel, -1)

            PolyLoop = Nothing
            PolyLoop2D = Nothing

            ' Identity in X, Y and W with the Z row zeroed. GetProjection2D with this matrix maps
            ' a point (x, y, z) to (x, y).
            matrice(0) = New Vector4D(1.0, 0.0, 0.0, 0.0)
            matrice(1) = New Vector4D(0.0, 1.0, 0.0, 0.0)
            matrice(2) = New Vector4D(0.0, 0.0, 0.0, 0.0)
            matrice(3) = New Vector4D(0.0, 0.0, 0.0, 1.0)
            modelMatrix = New Matrix4D(matrice(0), matrice(1), matrice(2), matrice(3))

            zone = New Dictionary(Of String, Integer)
            localizzazioni = New Dictionary(Of String, GB_XML.BuildingStorey)
            locali = New Dictionary(Of String, GB_XML.Space)
            esternoSuperfici = New Dictionary(Of String, GB_XML.Surface)
            esternoOmbreggiatureSuperfici = New List(Of GB_XML.Surface)
            slabbedslabs = New List(Of String)
            dbRel = Nothing
            cap = ""
            Nome = ""

            NuovaCittà = New Città
            df = 1.0

            ' The connection opened here is passed to every DB write below and closed only after
            ' the zone cleanup near the end.
            clHelperDBSqlCE.ApriConnessione(dbRel, nomeDBRel, True)

            ' Each converter maps the document's declared unit to a factor used to turn gbXML
            ' values into project units.
            volumeUnit = gbXML_UmConvertiV(gb.volumeUnit)
            areaUnit = gbXML_UmConvertiA(gb.areaUnit)
            ' The length factor is the reciprocal of the converter's value. It is handed to every
            ' polygon, level and rectangle conversion below, so all geometry shares one scale.
            lengthUnit = 1.0 / gbXML_UmConvertiL(gb.lengthUnit)
            temperatureUnit = gbXML_UmConvertiT(gb.temperatureUnit)

            Dim Description As String
            Dim codiceTipo As String

            ' First pass: only records data in the dictionaries declared above and creates zones.
            ' Levels, rooms and structures come later, because they need storeys and zones that
            ' may appear anywhere in the document.
            For Each xvoce In gb.Items

                Select Case True

                    Case TypeOf xvoce Is GB_XML.Campus

                        Dim cm As GB_XML.Campus = xvoce

                        For Each cms In cm.Items

                            Select Case True

                                Case TypeOf cms Is GB_XML.Location

                                    Dim loc As GB_XML.Location = cms

                                    ' Kept in altitudine and written to the municipality record
                                    ' only at the very end, after the project data has been
                                    ' refreshed.
                                    If IsNothing(loc.Elevation) = False Then
                                        altitudine = Converti(loc.Elevation)
                                    End If

                                    ' Keeps the text before the first comma as the municipality:
                                    ' "Town, Region" gives "Town". A name with no comma is used
                                    ' whole.
                                    If loc.Name <> "" Then
                                        ClGlobal.prog.Comune = loc.Name.Split(","c)(0)
                                    End If

                                    If loc.LatitudeSpecified = True Then
                                        ClGlobal.prog.CoordinateGISLat = loc.Latitude.ToString()
                                    End If

                                    If loc.LongitudeSpecified = True Then
                                        ClGlobal.prog.CoordinateGISLon = loc.Longitude.ToString()
                                    End If

                                    ' The CAD model azimuth becomes the building's orientation
                                    ' angle only when the file marks it as specified; otherwise
                                    ' the current angle is kept.
                                    If loc.CADModelAzimuthSpecified = True Then
                                        ClGlobal.edificio.AngoloOrientamento = loc.CADModelAzimuth
                                    End If

                                    If loc.ZipcodeOrPostalCode <> "" Then
                                        cap = loc.ZipcodeOrPostalCode
                                    End If

                                    ' A fresh city object carries the municipality name; the
                                    ' Building handler below fills its address and attaches it to
                                    ' the new building.
                                    NuovaCittà = New Città()
                                    NuovaCittà.Nome = ClGlobal.prog.Comune

                                Case TypeOf cms Is GB_XML.Building

                                    Dim bl As GB_XML.Building = cms

                                    Dim ind As String = String.Empty
                                    Dim descr As String = String.Empty

                                    ' Items is walked by index because ItemsElementName is a
                                    ' parallel array: a plain String item can only be told apart
                                    ' (street address, name, description) by the element name at
                                    ' the same index.
                                    For xx As Integer = 0 To bl.Items.Count - 1

                                        Select Case True

                                            Case TypeOf bl.Items(xx) Is GB_XML.Space

                                                Dim zx As GB_XML.Space = bl.Items(xx)
                                                PolyLoop2D = Nothing

                                                ' Dictionary.Add throws on a repeated space id.
                                                ' Under On Error Resume Next that statement is
                                                ' skipped, so the first space with a given id is the
                                                ' one kept.
                                                locali.Add(zx.id, zx)

                                                If zx.spaceTypeSpecified = True Then

                                                    Select Case zx.spaceType

                                                        Case GB_XML.spaceTypeEnum.ActiveStorageHospitalOrHealthcare

                                                        Case Else

                                                    End Select

                                                End If

                                                For Each ItemGeometry In zx.Items

                                                    Select Case True

                                                        Case TypeOf ItemGeometry Is GB_XML.Area

                                                        Case TypeOf ItemGeometry Is GB_XML.Volume

                                                        Case TypeOf ItemGeometry Is GB_XML.PlanarGeometry

                                                            Dim PlanarGeometry As GB_XML.PlanarGeometry = ItemGeometry
                                                            If IsNothing(PlanarGeometry.Items) = False Then

                                                                For Each polyxd In PlanarGeometry.Items

                                                                    ' Only the first polygon of a space's planar
                                                                    ' geometry is converted; Exit For stops after it.
                                                                    PolyLoop = gbXML_ConvertiPolyLoop(lengthUnit, polyxd, PolyLoop2D)

                                                                    Exit For

                                                                Next

                                                            End If

                                                        Case TypeOf ItemGeometry Is GB_XML.ShellGeometry

                                                            Dim stella As GB_XML.ShellGeometry = ItemGeometry

                                                            If IsNothing(stella.Items) = False Then

                                                                For Each prt In stella.Items

                                                                    If TypeOf prt Is GB_XML.ClosedShell Then

                                                                        Dim csel As GB_XML.ClosedShell = stella.Items(0)

                                                                        For Each poly In csel.Items

                                                                            If TypeOf poly Is GB_XML.PolyLoop Then

                                                                                PolyLoop = gbXML_ConvertiPolyLoop(lengthUnit, poly, PolyLoop2D)

                                                                            End If

                                                                        Next
                                                                        Exit For
                                                                    End If
                                                                Next
                                                            End If

                                                    End Select

                                                Next

                                            Case TypeOf bl.Items(xx) Is GB_XML.Lighting

                                                Dim lit As GB_XML.Lighting = bl.Items(xx)

                                                For Each litpar In lit.Items

                                                    Select Case True

                                                        Case TypeOf litpar Is GB_XML.CoefficientOfUtilization

                                                            Dim litpar1 As GB_XML.CoefficientOfUtilization = litpar

                                                        Case TypeOf litpar Is GB_XML.GeneralGeometry

                                                            Dim litpar2 As GB_XML.GeneralGeometry = litpar

                                                        Case TypeOf litpar Is GB_XML.PhotometryOrientation

                                                            Dim litpar3 As GB_XML.PhotometryOrientation = litpar

                                                        Case TypeOf litpar Is GB_XML.ShellGeometry

                                                            Dim litpar4 As GB_XML.ShellGeometry = litpar

                                                    End Select

                                                Next

                                            Case TypeOf bl.Items(xx) Is GB_XML.BuildingStorey

                                                Dim piano1 As GB_XML.BuildingStorey = bl.Items(xx)
                                                ' Storeys are only stored here; they become project
                                                ' levels after the constructions are imported.
                                                localizzazioni.Add(piano1.id, piano1)

                                            Case TypeOf bl.Items(xx) Is String

                                                ' The element name at the same index decides whether
                                                ' the string is the street address, the building
                                                ' name or its description.
                                                Select Case bl.ItemsElementName(xx)

                                                    Case GB_XML.ItemsChoiceType3.StreetAddress
                                                        ind = bl.Items(xx).ToString

                                                    Case GB_XML.ItemsChoiceType3.Name
                                                        Nome = bl.Items(xx).ToString

                                                    Case GB_XML.ItemsChoiceType3.Description
                                                        descr = bl.Items(xx).ToString

                                                End Select

                                            Case TypeOf bl.Items(xx) Is Decimal

                                                Select Case bl.ItemsElementName(xx)

                                                    Case GB_XML.ItemsChoiceType3.AverageNumberOfFloors

                                                    Case Else

                                                End Select

                                            Case TypeOf bl.Items(xx) Is GB_XML.MeterId

                                            Case TypeOf bl.Items(xx) Is GB_XML.PeakDomesticHotWaterFlow

                                            Case TypeOf bl.Items(xx) Is GB_XML.ShellGeometry

                                            Case TypeOf bl.Items(xx) Is GB_XML.SpaceBoundary

                                            Case TypeOf bl.Items(xx) Is GB_XML.Area

                                            Case TypeOf bl.Items(xx) Is GB_XML.InfiltrationFlow

                                            Case TypeOf bl.Items(xx) Is GB_XML.IntEquipId

                                        End Select

                                    Next

                                    ' Without a name in the file, the building collection proposes
                                    ' a new unique name.
                                    If Nome = "" Then Nome = ClGlobal.edificio.Edifici.GetNomeNuovo("")

                                    ' A street address from the Building overrides the project
                                    ' address. Otherwise the project's own address is copied into
                                    ' the city.
                                    If ind <> "" Then
                                        NuovaCittà.Indirizzo = ind
                                    Else
                                        NuovaCittà.Indirizzo = ClGlobal.prog.Indirizzo
                                    End If

                                    ' The building's GUID is the gbXML Building id, so the
                                    ' building can be matched back to the file.
                                    Dim NuovoEdificio As New Contabilizzazione.Edificio
                                    NuovoEdificio.Descrizione = descr
                                    NuovoEdificio.Città = NuovaCittà
                                    NuovoEdificio.GUID = bl.id

                                    ClGlobal.edificio.Edifici.Add(NuovoEdificio)
                                    ' Real estate unit 0 is linked to the building just added;
                                    ' with several Building elements the last one processed wins.
                                    ClGlobal.edificio.UnitàImmobiliari(0).Edificio = NuovoEdificio.GUID

                                Case TypeOf cms Is GB_XML.Surface

                                    Dim sr As GB_XML.Surface = cms

                                    ' Surfaces are only collected here. They are turned into
                                    ' walls, floors, roofs and openings after levels and rooms
                                    ' exist.
                                    If esternoSuperfici.ContainsKey(sr.id) = False Then
                                        esternoSuperfici.Add(sr.id, sr)
                                    End If

                                    ' Shades go into both collections: the surface pass may turn a
                                    ' horizontal shade into an overhang, and the obstacle pass
                                    ' handles the rest.
                                    If sr.surfaceType = GB_XML.surfaceTypeEnum.Shade Then
                                        esternoOmbreggiatureSuperfici.Add(sr)
                                    End If

                                Case Else

                            End Select

                        Next

                    Case TypeOf xvoce Is GB_XML.Zone

                        Dim ZonaTermica As GB_XML.Zone = xvoce

                        ' Name, description and type code are reset per zone so values from the
                        ' previous Zone element do not leak into this one.
                        Nome = ""
                        Description = ""
                        codiceTipo = ""

                        ' Only the string items (type code, name, description) feed the created
                        ' zone; the other item kinds are matched but nothing is stored from them.
                        For xz As Integer = 0 To ZonaTermica.Items.Length - 1

                            Select Case True

                                Case TypeOf ZonaTermica.Items(xz) Is GB_XML.DesignHeatT
                                    Dim DesignHeatT1 As GB_XML.DesignHeatT
                                    DesignHeatT1 = ZonaTermica.Items(xz)

                                Case TypeOf ZonaTermica.Items(xz) Is GB_XML.DesignCoolT
                                    Dim DesignCoolT1 As GB_XML.DesignCoolT
                                    DesignCoolT1 = ZonaTermica.Items(xz)

                                Case TypeOf ZonaTermica.Items(xz) Is GB_XML.AirLoopId
                                    Dim AirLoopId1 As GB_XML.AirLoopId
                                    AirLoopId1 = ZonaTermica.Items(xz)

                                Case TypeOf ZonaTermica.Items(xz) Is GB_XML.BaseboardHeatingType

                                    Dim BaseboardHeatingType1 As GB_XML.BaseboardHeatingType = ZonaTermica.Items(xz)

                                    If BaseboardHeatingType1.unitSpecified = True Then

                                        Select Case BaseboardHeatingType1.unit

                                            Case GB_XML.baseboardHeatingTypeEnum.ACH

                                            Case GB_XML.baseboardHeatingTypeEnum.Electric

                                            Case GB_XML.baseboardHeatingTypeEnum.HotWater

                                        End Select

                                    End If

                                Case TypeOf ZonaTermica.Items(xz) Is GB_XML.Flow

                                    Dim Flow1 As GB_XML.Flow = ZonaTermica.Items(xz)

                                    Select Case Flow1.unit

                                        Case GB_XML.flowUnitEnum.CFM

                                        Case GB_XML.flowUnitEnum.CubicMPerHr

                                        Case GB_XML.flowUnitEnum.Fraction

                                        Case GB_XML.flowUnitEnum.GPH

                                        Case GB_XML.flowUnitEnum.GPM

                                        Case GB_XML.flowUnitEnum.LPerSec

                                        Case GB_XML.flowUnitEnum.LPM

                                    End Select

                                Case TypeOf ZonaTermica.Items(xz) Is GB_XML.FlowPerArea

                                    Dim FlowPerArea1 As GB_XML.FlowPerArea = ZonaTermica.Items(xz)

                                    Select Case FlowPerArea1.unit

                                        Case GB_XML.flowPerAreaUnitEnum.CFMPerSquareFoot

                                        Case GB_XML.flowPerAreaUnitEnum.LPerSecPerSquareM

                                        Case GB_XML.flowPerAreaUnitEnum.LPerSecPerSquareMFromLst

                                        Case GB_XML.flowPerAreaUnitEnum.LPerSecPerSquareMFromLstFol

                                        Case GB_XML.flowPerAreaUnitEnum.LPerSecPerSquareMFromPas

                                        Case GB_XML.flowPerAreaUnitEnum.CubicMPerSecPerSquareM

                                        Case GB_XML.flowPerAreaUnitEnum.CubicMPerHourPerSquareM

                                    End Select

                                Case TypeOf ZonaTermica.Items(xz) Is GB_XML.FlowPerPerson

                                    Dim FlowPerPerson1 As GB_XML.FlowPerPerson = ZonaTermica.Items(xz)

                                    Select Case FlowPerPerson1.unit

                                        Case GB_XML.flowUnitEnum.CFM

                                        Case GB_XML.flowUnitEnum.CubicMPerHr

                                        Case GB_XML.flowUnitEnum.Fraction

                                        Case GB_XML.flowUnitEnum.GPH

                                        Case GB_XML.flowUnitEnum.GPM

                                        Case GB_XML.flowUnitEnum.LPerSec

                                        Case GB_XML.flowUnitEnum.LPM

                                    End Select

                                Case TypeOf ZonaTermica.Items(xz) Is GB_XML.HydronicLoopId

                                    Dim HydronicLoopId1 As GB_XML.HydronicLoopId = ZonaTermica.Items(xz)

                                    Select Case HydronicLoopId1.hydronicLoopType

                                        Case GB_XML.loopTypeEnum.CondenserWater

                                        Case GB_XML.loopTypeEnum.DomesticHotWater

                                        Case GB_XML.loopTypeEnum.HotWater

                                        Case GB_XML.loopTypeEnum.PotableWaterLoop

                                        Case GB_XML.loopTypeEnum.PrimaryChilledWater

                                        Case GB_XML.loopTypeEnum.SecondaryChilledWater

                                        Case GB_XML.loopTypeEnum.TwoPipe

                                        Case GB_XML.loopTypeEnum.WaterLoopHeatPump

                                    End Select

                                Case TypeOf ZonaTermica.Items(xz) Is GB_XML.IndoorAirQuality

                                    Dim IndoorAirQuality1 As GB_XML.IndoorAirQuality
                                    IndoorAirQuality1 = ZonaTermica.Items(xz)

                                    For Each quali In IndoorAirQuality1.Items

                                        Select Case True

                                            Case TypeOf quali Is GB_XML.EmissionRate

                                            Case TypeOf quali Is GB_XML.HighLimit

                                            Case TypeOf quali Is GB_XML.SinkRate

                                        End Select

                                    Next

                                Case TypeOf ZonaTermica.Items(xz) Is GB_XML.MaxOAFlowPerZone

                                    Dim MaxOAFlowPerZone1 As GB_XML.MaxOAFlowPerZone = ZonaTermica.Items(xz)

                                    Select Case MaxOAFlowPerZone1.unit

                                        Case GB_XML.flowUnitEnum.CFM

                                        Case GB_XML.flowUnitEnum.CubicMPerHr

                                        Case GB_XML.flowUnitEnum.Fraction

                                        Case GB_XML.flowUnitEnum.GPH

                                        Case GB_XML.flowUnitEnum.GPM

                                        Case GB_XML.flowUnitEnum.LPerSec

                                        Case GB_XML.flowUnitEnum.LPM

                                    End Select

                                Case TypeOf ZonaTermica.Items(xz) Is GB_XML.MinOAFlowPerZone

                                    Dim MinOAFlowPerZone1 As GB_XML.MinOAFlowPerZone = ZonaTermica.Items(xz)

                                    Select Case MinOAFlowPerZone1.unit

                                        Case GB_XML.flowUnitEnum.CFM

                                        Case GB_XML.flowUnitEnum.CubicMPerHr

                                        Case GB_XML.flowUnitEnum.Fraction

                                        Case GB_XML.flowUnitEnum.GPH

                                        Case GB_XML.flowUnitEnum.GPM

                                        Case GB_XML.flowUnitEnum.LPerSec

                                        Case GB_XML.flowUnitEnum.LPM

                                    End Select

                                Case TypeOf ZonaTermica.Items(xz) Is GB_XML.MinimumOutdoorAirControlType

                                    Dim MinimumOutdoorAirControlType1 As GB_XML.MinimumOutdoorAirControlType = ZonaTermica.Items(xz)

                                    Select Case MinimumOutdoorAirControlType1.unit

                                        Case GB_XML.minimumOutdoorAirControlTypeEnum.FixedMinimum

                                        Case GB_XML.minimumOutdoorAirControlTypeEnum.ProportionalMinimum

                                        Case GB_XML.minimumOutdoorAirControlTypeEnum.CO2DemandControlledVentilation

                                        Case GB_XML.minimumOutdoorAirControlTypeEnum.HumidityDemandControlledVentilation

                                        Case GB_XML.minimumOutdoorAirControlTypeEnum.TemperatureDemandControlledVentilation

                                        Case GB_XML.minimumOutdoorAirControlTypeEnum.DiscreteDemandControlledVentilation

                                        Case GB_XML.minimumOutdoorAirControlTypeEnum.ContinuousDemandControlledVentilation

                                    End Select

                                Case TypeOf ZonaTermica.Items(xz) Is GB_XML.OAFlowPerArea

                                    Dim OAFlowPerArea1 As GB_XML.OAFlowPerArea = ZonaTermica.Items(xz)

                                    Select Case OAFlowPerArea1.unit

                                        Case GB_XML.flowPerAreaUnitEnum.CFMPerSquareFoot

                                        Case GB_XML.flowPerAreaUnitEnum.LPerSecPerSquareM

                                        Case GB_XML.flowPerAreaUnitEnum.LPerSecPerSquareMFromLst

                                        Case GB_XML.flowPerAreaUnitEnum.LPerSecPerSquareMFromLstFol

                                        Case GB_XML.flowPerAreaUnitEnum.LPerSecPerSquareMFromPas

                                        Case GB_XML.flowPerAreaUnitEnum.CubicMPerSecPerSquareM

                                        Case GB_XML.flowPerAreaUnitEnum.CubicMPerHourPerSquareM

                                    End Select

                                Case TypeOf ZonaTermica.Items(xz) Is GB_XML.OAFlowPerPerson

                                    Dim OAFlowPerPerson1 As GB_XML.OAFlowPerPerson = ZonaTermica.Items(xz)

                                    Select Case OAFlowPerPerson1.unit

                                        Case GB_XML.flowUnitEnum.CFM

                                        Case GB_XML.flowUnitEnum.CubicMPerHr

                                        Case GB_XML.flowUnitEnum.Fraction

                                        Case GB_XML.flowUnitEnum.GPH

                                        Case GB_XML.flowUnitEnum.GPM

                                        Case GB_XML.flowUnitEnum.LPerSec

                                        Case GB_XML.flowUnitEnum.LPM

                                    End Select

                                Case TypeOf ZonaTermica.Items(xz) Is GB_XML.OAFlowPerZone

                                    Dim OAFlowPerZone1 As GB_XML.OAFlowPerZone = ZonaTermica.Items(xz)

                                    Select Case OAFlowPerZone1.unit

                                        Case GB_XML.flowUnitEnum.CFM

                                        Case GB_XML.flowUnitEnum.CubicMPerHr

                                        Case GB_XML.flowUnitEnum.Fraction

                                        Case GB_XML.flowUnitEnum.GPH

                                        Case GB_XML.flowUnitEnum.GPM

                                        Case GB_XML.flowUnitEnum.LPerSec

                                        Case GB_XML.flowUnitEnum.LPM

                                    End Select

                                Case TypeOf ZonaTermica.Items(xz) Is GB_XML.SecondaryFlow

                                    Dim SecondaryFlow1 As GB_XML.SecondaryFlow = ZonaTermica.Items(xz)

                                    Select Case SecondaryFlow1.unit

                                        Case GB_XML.flowUnitEnum.CFM

                                        Case GB_XML.flowUnitEnum.CubicMPerHr

                                        Case GB_XML.flowUnitEnum.Fraction

                                        Case GB_XML.flowUnitEnum.GPH

                                        Case GB_XML.flowUnitEnum.GPM

                                        Case GB_XML.flowUnitEnum.LPerSec

                                        Case GB_XML.flowUnitEnum.LPM

                                    End Select

                                Case TypeOf ZonaTermica.Items(xz) Is GB_XML.CADObjectId

                                Case TypeOf ZonaTermica.Items(xz) Is String

                                    Select Case ZonaTermica.ItemsElementName(xz)

                                        Case GB_XML.ItemsChoiceType22.TypeCode

                                            codiceTipo = ZonaTermica.Items(xz).ToString

                                        Case GB_XML.ItemsChoiceType22.Name

                                            Nome = ZonaTermica.Items(xz).ToString

                                        Case GB_XML.ItemsChoiceType22.Description

                                            Description = ZonaTermica.Items(xz).ToString

                                    End Select

                                Case TypeOf ZonaTermica.Items(xz) Is Decimal

                                    Select Case ZonaTermica.ItemsElementName(xz)

                                        Case GB_XML.ItemsChoiceType22.BaseboardHeatingCapacity

                                        Case GB_XML.ItemsChoiceType22.CoolingSizingFactor

                                        Case GB_XML.ItemsChoiceType22.HeatingSizingFactor

                                    End Select

                                Case Else

                            End Select

                        Next

                        ' Creates the zone in the database under unit 0, using the gbXML zone id
                        ' as its external reference; the returned number is the project's zone
                        ' index.
                        zoneNumber = clCollezione_ZoneRiscaldate.CreaZona(Nome, 0, 0, 0, 0, 2.7, 3, True, ClGlobal.edificio.UnitàImmobiliari(0).GUID, 0, ZonaTermica.id, dbRel)
                        ' Maps gbXML zone id to zone number. A value later turned negative marks a
                        ' zone to delete at the end, because its spaces became an unconditioned
                        ' zone.
                        If zone.ContainsKey(ZonaTermica.id) = False Then
                            zone.Add(ZonaTermica.id, zoneNumber)
                        End If

                    Case TypeOf xvoce Is GB_XML.AirLoop

                        Dim livelloaria As GB_XML.AirLoop = xvoce

                    Case TypeOf xvoce Is GB_XML.Schedule

                    Case TypeOf xvoce Is GB_XML.WeekSchedule

                    Case TypeOf xvoce Is GB_XML.DaySchedule

                        Dim giorno As GB_XML.DaySchedule = xvoce

                        Select Case giorno.scheduleType

                            Case GB_XML.scheduleTypeEnum.ActivityLevel

                            Case GB_XML.scheduleTypeEnum.Fraction

                            Case GB_XML.scheduleTypeEnum.OnOff

                            Case GB_XML.scheduleTypeEnum.ResetTemp

                            Case GB_XML.scheduleTypeEnum.Temp

                        End Select

                        For Each jj In giorno.Items

                            Select Case True

                                Case TypeOf jj Is GB_XML.ScheduleValue

                                    Dim sv As GB_XML.ScheduleValue = jj

                                Case TypeOf jj Is String

                            End Select

                        Next

                    Case TypeOf xvoce Is GB_XML.ExtEquip

                    Case TypeOf xvoce Is GB_XML.IntEquip

                    Case TypeOf xvoce Is GB_XML.HydronicLoop

                    Case TypeOf xvoce Is GB_XML.LightingControl

                    Case TypeOf xvoce Is GB_XML.LightingSystem

                    Case TypeOf xvoce Is GB_XML.Meter

                    Case TypeOf xvoce Is GB_XML.Results

                    Case TypeOf xvoce Is GB_XML.SimulationParameters

                    Case TypeOf xvoce Is GB_XML.Weather

                    Case TypeOf xvoce Is GB_XML.DocumentHistory

                        Dim docs As GB_XML.DocumentHistory = xvoce

                        For Each jdocs In docs.Items

                            Select Case True

                                Case TypeOf jdocs Is GB_XML.ProgramInfo

                                    Dim k0 As GB_XML.ProgramInfo = jdocs

                                Case TypeOf jdocs Is GB_XML.CreatedBy

                                    Dim k1p As GB_XML.CreatedBy = jdocs

                                Case TypeOf jdocs Is GB_XML.PersonInfo

                                    Dim k2p As GB_XML.PersonInfo = jdocs

                                Case Else

                            End Select

                        Next

                    Case Else

                End Select

            Next

            ' Imports constructions and window types into the database and fills elencoStrutture
            ' and elencoFinestre, which every structure lookup in the surface pass relies on.
            Call Importa_gbXML_Strutture(gb, nomefilexml, nomeDBRel, elencoStrutture, elencoFinestre, esternoSuperfici, locali, elencoMateriali)

            frm.ProgressBar1.Increment(1)
            Application.DoEvents()

            ' Counted after the construction import and before any storey is added; a single
            ' existing level here is treated as a placeholder.
            xnumerolivelli = ClGlobal.edificio.Livelli.Count

            ' Moves the lone existing level to -1000 so it lies below every imported storey. At
            ' the end it is removed from index 0 when other levels exist.
            If xnumerolivelli = 1 Then
                ClGlobal.edificio.Livelli(0).Quota = -1000
            End If

            Dim indicelivelli As New Dictionary(Of String, Integer)
            Dim guidLivelli As New Dictionary(Of String, String)
            Dim xylivello As Livello

            Dim piano As GB_XML.BuildingStorey
            Dim livelloVuoto As GB_XML.Level

            ' A file without storeys still needs one level for its rooms. A synthetic storey with
            ' an empty Level element and the name of level 0 is stored under the key "".
            If localizzazioni.Count = 0 Then

                piano = New GB_XML.BuildingStorey()
                ReDim piano.Items(1)
                livelloVuoto = New GB_XML.Level()
                piano.id = Guid.NewGuid.ToString
                piano.Items(0) = livelloVuoto
                piano.Items(1) = ClGlobal.edificio.Livelli(0).Nome

                localizzazioni.Add("", piano)

                ' Every space is reassigned to the synthetic storey, so the level and room lookups
                ' by buildingStoreyIdRef succeed for all of them.
                For Each ii1 In locali
                    ii1.Value.buildingStoreyIdRef = piano.id
                Next

            End If

            ' Each storey becomes a project level. Its quota comes from the Level element
            ' converted with the document's length unit, and its name comes from its string item.
            For Each kk0 In localizzazioni

                piano = kk0.Value
                Nome = ""

                For xx As Integer = 0 To piano.Items.Count - 1

                    For Each kk1 In piano.Items

                        Select Case True

                            Case TypeOf kk1 Is GB_XML.Level

                                Dim lev As GB_XML.Level = kk1
                                quotaLivello = gbXML_ConvertiValoreLineare(lengthUnit, Convert.ToDouble(lev.Value), lev.unit, lev.unitSpecified)

                            Case TypeOf kk1 Is String

                                Nome = kk1.ToString

                        End Select

                    Next
                Next

                ' Returns the created level or Nothing. Only storeys that produced a level get a
                ' GUID entry and can host rooms.
                xylivello = ClGlobal.edificio.Comando_Aggiungi_Livello(Nome, quotaLivello, Bx, By, Bz, Livello.E_DOVE_DISPERDO.ESTERNO, Livello.E_DOVE_DISPERDO.ESTERNO, "")

                If IsNothing(xylivello) = False Then guidLivelli.Add(piano.id, xylivello.GUID)
            Next

            ' Indices are looked up only after every level has been added, so each one is the
            ' level's final position in Livelli.
            For Each xy1 In guidLivelli

                xylivello = ClGlobal.edificio.Livelli.Find(xy1.Value)
                indicelivelli.Add(xy1.Key, ClGlobal.edificio.Livelli.IndexOf(xylivello))

            Next

            Dim totSuperficie As New Dictionary(Of String, Double)
            Dim totVolume As New Dictionary(Of String, Double)
            Dim totSuperficieHNetta As New Dictionary(Of String, Double)
            Dim totVolumeHNetta As New Dictionary(Of String, Double)
            Dim elencoIdZone As New List(Of String)
            Dim ID_Locale_or_ZonaNR As New Dictionary(Of String, Integer)
            Dim condizioneZona As New Dictionary(Of String, String)
            Dim Nome_Locale_or_ZonaNR As New Dictionary(Of String, String)
            Dim per As New System.Text.StringBuilder()
            Dim quotaMinLivello As New Dictionary(Of String, Double)
            Dim quotaMaxLivello As New Dictionary(Of String, Double)
            Dim altezzalocali As New Dictionary(Of Integer, Double)
            Dim conteggiolocali As New Dictionary(Of Integer, Integer)

            frm.ProgressBar1.Increment(1)
            Application.DoEvents()

            Dim spazio As GB_XML.Space
            Dim idZonaSpazio As Integer
            Dim localeNR As Boolean
            Dim condizione As String
            Dim zonaNR As clZonaConfinante
            Dim locale As clLocale_11300
            Dim strutturaLocale As Struttura
            Dim geoPiana As GB_XML.PlanarGeometry
            Dim geoGuscio As GB_XML.ShellGeometry
            Dim confine As GB_XML.SpaceBoundary
            Dim guscio As GB_XML.ClosedShell
            Dim quotaMax As Double
            Dim pl3d As Plane3D
            Dim nonPiano As Boolean

            ' Each space becomes either a heated room (clLocale_11300) or an unconditioned zone
            ' (clZonaConfinante). The condition type of the first space seen for each zone decides
            ' which.
            For Each coppiaSpazio In locali

                spazio = coppiaSpazio.Value

                ' A space without a zone reference, or whose zone was not created, gets zone 0.
                If spazio.zoneIdRef <> "" AndAlso zone.ContainsKey(spazio.zoneIdRef) Then
                    idZonaSpazio = zone(spazio.zoneIdRef)
                Else
                    idZonaSpazio = 0
                End If

                localeNR = False

                ' Without a condition type the space is always treated as a heated room and sets
                ' no service flag.
                If spazio.conditionTypeSpecified = True Then

                    condizione = spazio.conditionType.ToString

                    ' Only the first space met for each zoneIdRef goes through this Select. Later
                    ' spaces of the same zone keep localeNR False and add no service, whatever
                    ' their own condition.
                    If condizioneZona.ContainsKey(spazio.zoneIdRef) = False Then

                        Select Case spazio.conditionType

                            ' Cooling is switched on for the zone in the database, and the project
                            ' is marked as having cooling.
                            Case GB_XML.conditionTypeEnum.Cooled, GB_XML.conditionTypeEnum.HeatedAndCooled
                                clCollezione_ZoneRiscaldate.AttivaServizioRaffrescamento(nomeDBRel, True, idZonaSpazio)
                                serv_RAFF = True

                            Case GB_XML.conditionTypeEnum.Heated

                            Case GB_XML.conditionTypeEnum.Vented
                                serv_VENT = True

                            ' Unconditioned and naturally ventilated spaces become unconditioned
                            ' zones instead of rooms.
                            Case GB_XML.conditionTypeEnum.Unconditioned, GB_XML.conditionTypeEnum.NaturallyVentedOnly
                                localeNR = True

                        End Select

                        condizioneZona.Add(spazio.zoneIdRef, condizione)

                    End If

                    ' A later space in the same zone with a different condition appends a warning
                    ' line to per; the import still continues.
                    If condizioneZona(spazio.zoneIdRef) <> condizione Then
                        per.AppendLine("Zone termiche: servizi incoerenti fra gli spaces")
                    End If

                End If

                ' Area, volume and name come from the space. The floor outline comes from the
                ' first polygon of its planar geometry.
                If localeNR Then

                    zonaNR = New clZonaConfinante(ClGlobal.prog, ClGlobal.folderTemp)
                    zonaNR.Descrizione = ""
                    PolyLoop2D = Nothing

                    For mt As Integer = 0 To spazio.Items.Count - 1

                        Select Case spazio.ItemsElementName(mt)

                            Case GB_XML.ItemsChoiceType2.PeopleHeatGain

                            Case GB_XML.ItemsChoiceType2.PeopleNumber

                            Case GB_XML.ItemsChoiceType2.Area
                                zonaNR.SupUtile = Converti(CType(spazio.Items(mt), GB_XML.Area))

                            Case GB_XML.ItemsChoiceType2.Volume
                                zonaNR.VolumeNetto = Converti(CType(spazio.Items(mt), GB_XML.Volume))

                            Case GB_XML.ItemsChoiceType2.Name
                                zonaNR.Descrizione = spazio.Items(mt).ToString

                            Case GB_XML.ItemsChoiceType2.PlanarGeometry
                                geoPiana = CType(spazio.Items(mt), GB_XML.PlanarGeometry)
                                If IsNothing(geoPiana.Items) = False Then
                                    gbXML_ConvertiPolyLoop(lengthUnit, geoPiana.Items(0), PolyLoop2D)
                                End If

                            Case GB_XML.ItemsChoiceType2.ShellGeometry
                                geoGuscio = CType(spazio.Items(mt), GB_XML.ShellGeometry)

                            Case GB_XML.ItemsChoiceType2.SpaceBoundary
                                confine = CType(spazio.Items(mt), GB_XML.SpaceBoundary)

                            Case GB_XML.ItemsChoiceType2.Temperature

                            Case GB_XML.ItemsChoiceType2.TypeCode

                        End Select

                    Next

                    zonaNR.TipoZNRindex = clZonaConfinante.ENUM_Tipo_ZonaConfinante.ZONA_NON_RISCALDATA
                    ' The zone must be written first: its Id, assigned by the database, is needed
                    ' for the id map and the graphic element below.
                    zonaNR.WriteOnDB(dbRel, ClGlobal.File_DB)
                    ' Unconditioned zones are stored with a negated id, so the surface pass can
                    ' tell them from rooms. Example: zone Id 7 is stored as -7.
                    ID_Locale_or_ZonaNR.Add(spazio.id, -zonaNR.Id)
                    Nome_Locale_or_ZonaNR.Add(spazio.id, zonaNR.Descrizione)

                    ' Negates the zone number so the final cleanup deletes the thermal zone
                    ' created for it: zone 3 becomes -3. A zone already negative is left as is.
                    If idZonaSpazio <> 0 AndAlso zone(spazio.zoneIdRef) > 0 Then
                        zone(spazio.zoneIdRef) = -zone(spazio.zoneIdRef)
                    End If

                    ' A graphic element is added only when the space's storey produced a level;
                    ' the unconditioned zone stays in the database either way.
                    If spazio.buildingStoreyIdRef <> "" AndAlso indicelivelli.ContainsKey(spazio.buildingStoreyIdRef) Then
                        ClGlobal.edificio.Comando_Aggiungi_LocaleNon(indicelivelli(spazio.buildingStoreyIdRef), zonaNR.Descrizione, PolyLoop2D, zonaNR.Id)
                    End If

                Else

                    locale = New clLocale_11300(ClGlobal.prog, ClGlobal.folderTemp)

                    ' Sentinels for the storey's vertical extent: the first shell polygon found
                    ' replaces both, and a storey with no usable shell keeps them.
                    If quotaMinLivello.ContainsKey(spazio.buildingStoreyIdRef) = False Then
                        quotaMinLivello.Add(spazio.buildingStoreyIdRef, Double.MaxValue)
                    End If

                    If quotaMaxLivello.ContainsKey(spazio.buildingStoreyIdRef) = False Then
                        quotaMaxLivello.Add(spazio.buildingStoreyIdRef, Double.MinValue)
                    End If

                    PolyLoop2D = Nothing

                    For ng As Integer = 0 To spazio.Items.Count - 1

                        Select Case spazio.ItemsElementName(ng)

                            Case GB_XML.ItemsChoiceType2.PeopleHeatGain

                            Case GB_XML.ItemsChoiceType2.PeopleNumber

                            Case GB_XML.ItemsChoiceType2.Area
                                locale.SUtile = Converti(CType(spazio.Items(ng), GB_XML.Area))

                            Case GB_XML.ItemsChoiceType2.Volume
                                locale.VolumeNetto = Converti(CType(spazio.Items(ng), GB_XML.Volume))

                            Case GB_XML.ItemsChoiceType2.Name
                                locale.Descrizione = spazio.Items(ng).ToString

                            Case GB_XML.ItemsChoiceType2.PlanarGeometry
                                geoPiana = CType(spazio.Items(ng), GB_XML.PlanarGeometry)
                                If IsNothing(geoPiana.Items) = False Then
                                    gbXML_ConvertiPolyLoop(lengthUnit, geoPiana.Items(0), PolyLoop2D)
                                End If

                            Case GB_XML.ItemsChoiceType2.ShellGeometry

                                geoGuscio = CType(spazio.Items(ng), GB_XML.ShellGeometry)

                                If IsNothing(geoGuscio.Items) = False Then

                                    For nn As Integer = 0 To geoGuscio.Items.Count - 1

                                        Select Case geoGuscio.ItemsElementName(nn)

                                            Case GB_XML.ItemsChoiceType.ClosedShell

                                                guscio = CType(geoGuscio.Items(nn), GB_XML.ClosedShell)

                                                For nr As Integer = 0 To guscio.Items.Count - 1

                                                    ' Every polygon of the closed shell is converted.
                                                    ' Its lowest and highest Z are taken, and its plane
                                                    ' is used to pick the faces that bound the storey.
                                                    PolyLoop = gbXML_ConvertiPolyLoop(lengthUnit, guscio.Items(nr), Nothing)
                                                    quotaMin = PolyLoop.Min(Function(p) p.Z)
                                                    quotaMax = PolyLoop.Max(Function(p) p.Z)
                                                    pl3d = PolyLoop.GetPlane().Value

                                                    ' Normal Z close to 0 means a vertical face, and
                                                    ' close to 1 means a horizontal face pointing up.
                                                    ' Only these widen the storey range: a wall from 3.0
                                                    ' to 5.8 gives min 3.0 and max 5.8.
                                                    If Math.Abs(pl3d.Normal.Z) < 0.001 OrElse Math.Abs(pl3d.Normal.Z - 1.0) < 0.001 Then
                                                        quotaMinLivello(spazio.buildingStoreyIdRef) = Math.Min(quotaMin, quotaMinLivello(spazio.buildingStoreyIdRef))
                                                        quotaMaxLivello(spazio.buildingStoreyIdRef) = Math.Max(quotaMax, quotaMaxLivello(spazio.buildingStoreyIdRef))
                                                    End If

                                                Next

                                                ' Without a planar outline, the footprint is the
                                                ' first shell polygon lying flat at quotaMin. At
                                                ' this point quotaMin still holds the lowest Z of
                                                ' the last polygon read in the loop above.
                                                If PolyLoop2D Is Nothing Then

                                                    For ny As Integer = 0 To guscio.Items.Count - 1

                                                        PolyLoop = gbXML_ConvertiPolyLoop(lengthUnit, guscio.Items(ny), Nothing)
                                                        nonPiano = False

                                                        For oa As Integer = 0 To PolyLoop.Count - 1
                                                            ' A vertex more than 0.01 off that height makes the
                                                            ' polygon non-flat, and it is skipped.
                                                            If Math.Abs(PolyLoop(oa).Z - quotaMin) > 0.01 Then
                                                                nonPiano = True
                                                                Exit For
                                                            End If
                                                        Next

                                                        If nonPiano = False Then
                                                            ' Projecting through modelMatrix drops Z, so the
                                                            ' flat polygon becomes the room outline in plan.
                                                            PolyLoop2D = PolyLoop.GetProjection2D(modelMatrix)
                                                            Exit For
                                                        End If

                                                    Next

                                                End If

                                        End Select

                                    Next

                                End If

                            Case GB_XML.ItemsChoiceType2.SpaceBoundary
                                confine = CType(spazio.Items(ng), GB_XML.SpaceBoundary)

                            Case GB_XML.ItemsChoiceType2.Temperature

                            Case GB_XML.ItemsChoiceType2.TypeCode

                        End Select

                    Next

                    locale.IdZona = idZonaSpazio

                    If locale.SUtile <> 0 Then

                        ' Net height is volume over area: 54 m³ over 20 m² gives 2.7. A space with
                        ' no area skips this and leaves HNetta at its default.
                        locale.HNetta = locale.VolumeNetto / locale.SUtile

                        ' Heights are summed and counted per level index, so the level loop can
                        ' set each level's net height to the average of its rooms.
                        If altezzalocali.ContainsKey(indicelivelli(spazio.buildingStoreyIdRef)) = False Then
                            altezzalocali.Add(indicelivelli(spazio.buildingStoreyIdRef), locale.HNetta)
                            conteggiolocali.Add(indicelivelli(spazio.buildingStoreyIdRef), 1)
                        Else
                            altezzalocali(indicelivelli(spazio.buildingStoreyIdRef)) += locale.HNetta
                            conteggiolocali(indicelivelli(spazio.buildingStoreyIdRef)) += 1
                        End If

                    End If

                    ' Per-zone totals of area, volume and height feed AggiornaSV later.
                    ' totVolumeHNetta counts the spaces rather than summing volumes.
                    If spazio.zoneIdRef <> "" Then

                        If totSuperficie.ContainsKey(spazio.zoneIdRef) = False Then
                            totSuperficie.Add(spazio.zoneIdRef, 0.0)
                        End If

                        If totVolume.ContainsKey(spazio.zoneIdRef) = False Then
                            totVolume.Add(spazio.zoneIdRef, 0.0)
                        End If

                        If totSuperficieHNetta.ContainsKey(spazio.zoneIdRef) = False Then
                            totSuperficieHNetta.Add(spazio.zoneIdRef, 0.0)
                        End If

                        If totVolumeHNetta.ContainsKey(spazio.zoneIdRef) = False Then
                            totVolumeHNetta.Add(spazio.zoneIdRef, 0.0)
                        End If

                        If totSuperficie.ContainsKey(spazio.zoneIdRef) Then
                            totSuperficie(spazio.zoneIdRef) += locale.SUtile
                        End If

                        If totVolume.ContainsKey(spazio.zoneIdRef) Then
                            totVolume(spazio.zoneIdRef) += locale.VolumeNetto
                        End If

                        If totSuperficieHNetta.ContainsKey(spazio.zoneIdRef) Then
                            totSuperficieHNetta(spazio.zoneIdRef) += locale.HNetta
                            totVolumeHNetta(spazio.zoneIdRef) += 1.0
                        End If

                        If elencoIdZone.Contains(spazio.zoneIdRef) = False Then
                            elencoIdZone.Add(spazio.zoneIdRef)
                        End If

                    End If

                    ' Heated rooms keep a positive id, unconditioned zones a negative one; the
                    ' surface pass reads the sign to choose the adjacency type.
                    ID_Locale_or_ZonaNR.Add(spazio.id, locale.Id)
                    Nome_Locale_or_ZonaNR.Add(spazio.id, locale.Descrizione)

                    strutturaLocale = Nothing

                    ' Rooms are drawn only on levels created from storeys; PolyLoop2D may be
                    ' Nothing when no outline was found.
                    If spazio.buildingStoreyIdRef <> "" AndAlso indicelivelli.ContainsKey(spazio.buildingStoreyIdRef) Then
                        strutturaLocale = ClGlobal.edificio.Comando_Aggiungi_Locale(indicelivelli(spazio.buildingStoreyIdRef), locale.Descrizione, PolyLoop2D, locale.IdZona)
                    End If

                    ' The room's GUID is replaced by its graphic structure's GUID, which links the
                    ' database record to the drawn room.
                    If IsNothing(strutturaLocale) = False Then
                        locale.GUIDGrafica = "-1"
                        locale.GUID = strutturaLocale.GUID
                    End If

                    ' Written after the graphic link is set, so the stored record carries the
                    ' structure GUID.
                    locale.writeOnDB(dbRel, ClGlobal.File_DB, locale.IdZona)

                End If

            Next

            frm.ProgressBar1.Increment(1)
            Application.DoEvents()

            Dim lvl As Livello
            Dim altezzaSpazio As Double
            Dim altezzaLivello As Double
            Dim quotaBase As Double

            ' Fixes each imported level's base quota and net height. It also rewrites the storey's
            ' min/max range to the level spacing used by the surface pass.
            For Each coppiaLivello In indicelivelli

                lvl = ClGlobal.edificio.Livelli(coppiaLivello.Value)
                ' Vertical span of the storey's shells: sentinels minus each other when no shell
                ' was found.
                altezzaSpazio = quotaMaxLivello(coppiaLivello.Key) - quotaMinLivello(coppiaLivello.Key)

                ' When a level sits above, the spacing to it becomes both the height fallback and
                ' the storey's new range. Levels at 0 and 3.0 give hLivello 3.0 and range [0,
                ' 3.0].
                If coppiaLivello.Value + 1 < ClGlobal.edificio.Livelli.Count Then

                    hLivello = ClGlobal.edificio.Livelli(coppiaLivello.Value + 1).Quota - ClGlobal.edificio.Livelli(coppiaLivello.Value).Quota
                    quotaBase = ClGlobal.edificio.Livelli(coppiaLivello.Value).Quota
                    quotaMinLivello(coppiaLivello.Key) = quotaBase
                    quotaMaxLivello(coppiaLivello.Key) = ClGlobal.edificio.Livelli(coppiaLivello.Value + 1).Quota
                    altezzaLivello = ClGlobal.edificio.Livelli(coppiaLivello.Value + 1).Quota - ClGlobal.edificio.Livelli(coppiaLivello.Value).Quota

                    ' If the shells span more than the spacing to the next level, this level keeps
                    ' its current quota and net height untouched.
                    If altezzaLivello > 0 AndAlso altezzaSpazio > altezzaLivello Then Continue For

                Else

                    ' The top level has no level above; its range extends by hLivello as left by
                    ' the previous iteration.
                    quotaBase = ClGlobal.edificio.Livelli(coppiaLivello.Value).Quota
                    quotaMinLivello(coppiaLivello.Key) = quotaBase
                    quotaMaxLivello(coppiaLivello.Key) = quotaBase + hLivello

                End If

                ' The average room height wins over the spacing: rooms of 2.7 and 2.9 give a net
                ' height of 2.8.
                If conteggiolocali(coppiaLivello.Value) <> 0 Then
                    hLivello = altezzalocali(coppiaLivello.Value) / conteggiolocali(coppiaLivello.Value)
                End If

                lvl.hNetta = hLivello
                lvl.Quota = quotaBase
                lvl = Nothing

            Next

            ' The project flags say the building is not equipped with cooling and ventilation, so
            ' each is the negation of what the spaces declared.
            ClGlobal.prog.EdificioNonDotatoDiImpianto_RAFF_2013 = Not serv_RAFF
            ClGlobal.prog.EdificioNonDotatoDiImpianto_VENT_2013 = Not serv_VENT

            frm.ProgressBar1.Increment(1)
            Application.DoEvents()

            Dim idZona As Integer

            For Each idZonaCorrente In elencoIdZone

                If zone.ContainsKey(idZonaCorrente) Then
                    idZona = zone(idZonaCorrente)
                Else
                    idZona = 0
                End If

                ' Writes the per-zone sums of useful area, net volume and room heights into the
                ' zone record, for every zone that received at least one heated room.
                clZonaRiscaldata_11300.AggiornaSV(totSuperficie(idZonaCorrente), totVolume(idZonaCorrente), totSuperficie(idZonaCorrente), totVolume(idZonaCorrente), totSuperficieHNetta(idZonaCorrente), totSuperficieHNetta(idZonaCorrente), idZona, "", dbRel)

            Next

            Dim NVersus As String = "N"
            Dim codice As String = String.Empty
            Dim Nome_Struttura_Finestra As String = String.Empty
            Dim suffisso As String = String.Empty
            Dim verso As String = String.Empty
            Dim nomeConfinante As String = String.Empty
            Dim vertici As New List(Of System.Drawing.PointF)
            Dim nomeApertura As String = String.Empty
            Dim nomeSuperficie As String = String.Empty
            Dim materialeCode As String = "KS"
            Dim elencoElementiStrutture As New List(Of Integer)
            Dim elencoElementiFinestre As New List(Of Integer)

            ' Start with every imported structure and window id. Each one used by a placed element
            ' is removed, and whatever remains at the end is deleted from the database.
            For Each par In elencoStrutture
                elencoElementiStrutture.Add(par.Value.Id)
            Next

            For Each par In elencoFinestre
                elencoElementiFinestre.Add(par.Value.Id)
            Next

            frm.ProgressBar1.Increment(1)
            Application.DoEvents()

            Dim cont212 As Integer = 0

            ' Structures already in the database, keyed by name. A derived variant whose name
            ' already exists reuses that record instead of writing a duplicate.
            Dim elencoStrutture_212 As New Dictionary(Of String, Opaca)

            Dim elencStrutture_212 As New clCollezioneOpache
            elencStrutture_212.RetrieveFromDB(nomeDBRel, ClGlobal.prog, False, False)
            For Each opacaDB As Opaca In elencStrutture_212
                elencoStrutture_212.Add(opacaDB.Nome, opacaDB)
            Next
            ' Only the name map is needed from here on; the collection is released.
            elencStrutture_212.Clear()
            elencStrutture_212 = Nothing

            Dim superficie As GB_XML.Surface
            Dim nAdiacenti As Byte
            Dim adiacenti As List(Of GB_XML.AdjacentSpaceId)
            Dim adiacente As GB_XML.AdjacentSpaceId
            Dim localegbxml As GB_XML.Space
            Dim primo As Boolean
            Dim confinante As Boolean
            Dim livelloMancante As Integer
            Dim zonaStruttura As Integer
            Dim localeStruttura As Integer
            Dim zonaConfinante As Integer
            Dim localeConfinante As Integer
            Dim indicelivello As Integer
            Dim id_Struttura As Integer
            Dim uvalore As Double
            Dim xstruttura As Struttura
            Dim quotaBaseLivello As Double
            Dim quotaSoffitto As Double
            Dim zMin As Double
            Dim zMax As Double
            Dim strutturaOpaca As Opaca
            Dim opaco As Opaca
            Dim vetro As Finestra
            Dim materialeFamily As String
            Dim descrizioneSuperficie As String
            Dim valoreArea As Double
            Dim valoreAreaApertura As Double
            Dim direzione As Vector3D
            Dim geoRett As GB_XML.RectangularGeometry
            Dim quotaCopertura As Double
            Dim hOmbra As Double
            Dim apertura As GB_XML.Opening
            Dim quotaPrimoLivello As Double
            Dim valoreU As GB_XML.Uvalue
            Dim distanzaVettore As Vector3D
            Dim distanza3d As Double
            Dim verticiLucernario As List(Of System.Drawing.PointF)
            Dim valoreLarghezza As Integer
            Dim valoreAltezza As Integer

            ' Turns each Campus surface into a graphic element on its room's level. Its structure
            ' is chosen from the construction id, the surface type and what lies on the other
            ' side.
            For Each kk1 In esternoSuperfici

                superficie = kk1.Value

                ' Air surfaces are virtual boundaries between spaces and produce no element.
                If superficie.surfaceType = GB_XML.surfaceTypeEnum.Air Then Continue For

                ' Per-surface state is reset, so a surface without adjacency or geometry does not
                ' inherit the previous surface's structure, level or heights.
                strutturaOpaca = Nothing
                materialeFamily = ""
                descrizioneSuperficie = ""
                nomeSuperficie = ""
                primo = True
                id_Struttura = 0
                uvalore = 0.0
                zonaStruttura = 0
                localeStruttura = 0
                zonaConfinante = 0
                localeConfinante = 0
                indicelivello = -1
                confinante = False
                xstruttura = Nothing
                quotaBaseLivello = 0.0
                zMin = 0.0
                zMax = 0.0
                quotaSoffitto = 0.0

                ' Shades have no adjacent space; they skip structure selection and keep id 0 and
                ' level index -1.
                If superficie.surfaceType <> GB_XML.surfaceTypeEnum.Shade Then

                    nAdiacenti = 0
                    adiacenti = New List(Of GB_XML.AdjacentSpaceId)

                    For qb As Integer = 0 To superficie.Items.Count - 1

                        Select Case superficie.ItemsElementName(qb)

                            Case GB_XML.ItemsChoiceType6.AdjacentSpaceId
                                nAdiacenti += 1
                                ' Inserting at the front reverses the order: a surface listing
                                ' spaces A then B gives [B, A], so B is the owning space and A the
                                ' neighbour.
                                adiacenti.Insert(0, CType(superficie.Items(qb), GB_XML.AdjacentSpaceId))

                        End Select

                    Next

                    For qe As Integer = 0 To adiacenti.Count - 1

                        adiacente = adiacenti(qe)
                        nomeConfinante = ""

                        ' The first adjacent space owns the surface and fixes its level, base
                        ' height, ceiling height, zone, room and opaque type.
                        If primo Then

                            verso = "Esterno"
                            localegbxml = locali(adiacente.spaceIdRef)

                            If localegbxml.buildingStoreyIdRef <> "" AndAlso indicelivelli.ContainsKey(localegbxml.buildingStoreyIdRef) Then
                                indicelivello = indicelivelli(localegbxml.buildingStoreyIdRef)
                                ' quotaMinLivello now holds the level quota written by the level
                                ' loop, and it becomes the base for opening heights.
                                quotaBaseLivello = quotaMinLivello(localegbxml.buildingStoreyIdRef)
                                ' Ceiling height is the level quota plus its net height: 3.0 + 2.7
                                ' gives 5.7. It is used as the roof base.
                                quotaSoffitto = ClGlobal.edificio.Livelli(indicelivello).Quota + ClGlobal.edificio.Livelli(indicelivello).hNetta
                            Else
                                livelloMancante = 0
                            End If

                            ' A space outside any zone is skipped. primo stays True, so the next
                            ' adjacent space is treated as the owner.
                            If localegbxml.zoneIdRef = "" Then Continue For

                            If zone.ContainsKey(localegbxml.zoneIdRef) Then
                                zonaStruttura = zone(localegbxml.zoneIdRef)
                            Else
                                zonaStruttura = 0
                            End If

                            localeStruttura = ID_Locale_or_ZonaNR(localegbxml.id)

                            ' Maps gbXML surface types to the project's opaque kinds; any type not
                            ' listed becomes a wall.
                            Select Case superficie.surfaceType

                                Case GB_XML.surfaceTypeEnum.InteriorWall, GB_XML.surfaceTypeEnum.ExteriorWall, GB_XML.surfaceTypeEnum.UndergroundWall
                                    tipoOpaca = Opaca.E_TIPO.PARETE

                                Case GB_XML.surfaceTypeEnum.Ceiling, GB_XML.surfaceTypeEnum.UndergroundCeiling
                                    tipoOpaca = Opaca.E_TIPO.SOFFITTO

                                Case GB_XML.surfaceTypeEnum.InteriorFloor, GB_XML.surfaceTypeEnum.ExposedFloor, GB_XML.surfaceTypeEnum.UndergroundSlab, GB_XML.surfaceTypeEnum.RaisedFloor, GB_XML.surfaceTypeEnum.SlabOnGrade
                                    tipoOpaca = Opaca.E_TIPO.PAVIMENTO

                                Case GB_XML.surfaceTypeEnum.Roof
                                    tipoOpaca = Opaca.E_TIPO.COPERTURA

                                Case Else
                                    tipoOpaca = Opaca.E_TIPO.PARETE

                            End Select

                            suffisso = ""

                        Else

                            ' A second adjacent space makes the surface a partition. Its structure
                            ' variant is keyed by what lies beyond it.
                            confinante = True
                            localegbxml = locali(adiacente.spaceIdRef)
                            zonaConfinante = zone(localegbxml.zoneIdRef)
                            localeConfinante = ID_Locale_or_ZonaNR(localegbxml.id)
                            ' Key example: construction "C1" as a wall next to a room in the same
                            ' zone gives "C1-PARETE-locLocale interno alla zona".
                            codice = superficie.constructionIdRef & "-" & tipoOpaca.ToString

                            Select Case superficie.surfaceType

                                Case GB_XML.surfaceTypeEnum.InteriorWall, GB_XML.surfaceTypeEnum.InteriorFloor

                                    codice &= "-loc"

                                    ' Both ids negative means the neighbour was turned into an
                                    ' unconditioned zone, because its room id and its zone number
                                    ' were both negated.
                                    If localeConfinante < 0 And zonaConfinante < 0 Then
                                        verso = "Zona non riscaldata"
                                        nomeConfinante = Nome_Locale_or_ZonaNR(adiacente.spaceIdRef)
                                        suffisso = " (vs ZNR)"
                                    Else
                                        verso = "Locale interno alla zona"
                                        suffisso = " (vs interno)"
                                    End If

                                ' Underground and on-grade surfaces always lose heat to the
                                ' ground, whatever the neighbour.
                                Case GB_XML.surfaceTypeEnum.UndergroundWall, GB_XML.surfaceTypeEnum.UndergroundSlab, GB_XML.surfaceTypeEnum.UndergroundCeiling, GB_XML.surfaceTypeEnum.SlabOnGrade

                                    codice &= "-gro"
                                    verso = "Terreno"
                                    suffisso = " (vs Terreno)"

                                Case GB_XML.surfaceTypeEnum.Ceiling

                                    codice &= "-cei"

                                    If localeConfinante < 0 And zonaConfinante < 0 Then
                                        verso = "Zona non riscaldata"
                                        nomeConfinante = Nome_Locale_or_ZonaNR(adiacente.spaceIdRef)
                                        suffisso = " (vs ZNR)"
                                    Else
                                        verso = "Locale interno alla zona"
                                        suffisso = " (vs interno)"
                                    End If

                                ' Other types keep the direction from the owning space, "Esterno",
                                ' and only set a centred alignment.
                                Case Else

                                    allineamento = Struttura.E_TIPO_ALLINEAMENTO.MEZZERIA

                            End Select

                            codice &= verso

                            ' A missing variant is derived from the construction's wall variant. A
                            ' construction without a "-PARETE" entry leaves the surface with no
                            ' structure.
                            If elencoStrutture.ContainsKey(codice) = False Then

                                If elencoStrutture.ContainsKey(superficie.constructionIdRef & "-" & Opaca.E_TIPO.PARETE.ToString) Then

                                    strutturaOpaca = New Opaca
                                    ' Copies the wall variant through its XML form, then gives the
                                    ' copy a new GUID, id 0, the new type and the heat loss
                                    ' direction, so saving creates a separate record.
                                    strutturaOpaca.FromXML(elencoStrutture(superficie.constructionIdRef & "-" & Opaca.E_TIPO.PARETE.ToString).ToXML())
                                    strutturaOpaca.Id = 0
                                    strutturaOpaca.SetTipo(tipoOpaca)
                                    strutturaOpaca.DisperdeVerso = verso
                                    strutturaOpaca.GUID = Guid.NewGuid().ToString
                                    ' Named after the construction note plus the neighbour suffix;
                                    ' the trailing-space-trimmed name is what is matched against
                                    ' existing records.
                                    strutturaOpaca.Nome = strutturaOpaca.Note & " " & suffisso
                                    strutturaOpaca.NomeDB = nomeDBRel
                                    strutturaOpaca.ResettaAdduttanze(Nothing)

                                    ' An existing record with that name is reused; otherwise the
                                    ' copy is written and registered in both maps, so later
                                    ' surfaces find it by key or by name.
                                    If elencoStrutture_212.ContainsKey(strutturaOpaca.Nome.TrimEnd()) Then
                                        elencoStrutture.Add(codice, elencoStrutture_212(strutturaOpaca.Nome.TrimEnd()))
                                    Else
                                        strutturaOpaca.writeOnDB(nomeDBRel, True, False, False, dbRel)
                                        elencoStrutture.Add(codice, strutturaOpaca)
                                        elencoStrutture_212.Add(strutturaOpaca.Nome.TrimEnd(), strutturaOpaca)
                                    End If

                                    strutturaOpaca = elencoStrutture(codice)
                                    uvalore = strutturaOpaca.U
                                    id_Struttura = strutturaOpaca.Id

                                End If

                            Else

                                strutturaOpaca = elencoStrutture(codice)
                                uvalore = strutturaOpaca.U
                                id_Struttura = strutturaOpaca.Id

                            End If

                        End If

                        ' Runs on the first adjacent space. On a second one confinante is True, so
                        ' the partition variant chosen above stays in force.
                        If confinante = False Then

                            codice = superficie.constructionIdRef & "-" & tipoOpaca.ToString

                            If elencoStrutture.ContainsKey(codice) = False Then

                                If elencoStrutture.ContainsKey(superficie.constructionIdRef & "-" & Opaca.E_TIPO.PARETE.ToString) Then

                                    strutturaOpaca = New Opaca
                                    strutturaOpaca.FromXML(elencoStrutture(superficie.constructionIdRef & "-" & Opaca.E_TIPO.PARETE.ToString).ToXML())
                                    strutturaOpaca.Id = 0
                                    strutturaOpaca.SetTipo(tipoOpaca)
                                    strutturaOpaca.DisperdeVerso = verso
                                    strutturaOpaca.GUID = Guid.NewGuid().ToString
                                    ' Exterior variants are named note plus type, for example
                                    ' "Concrete-PAVIMENTO", matched without trimming.
                                    strutturaOpaca.Nome = strutturaOpaca.Note & "-" & tipoOpaca.ToString
                                    strutturaOpaca.NomeDB = nomeDBRel
                                    strutturaOpaca.ResettaAdduttanze(Nothing)

                                    If elencoStrutture_212.ContainsKey(strutturaOpaca.Nome) Then
                                        elencoStrutture.Add(codice, elencoStrutture_212(strutturaOpaca.Nome))
                                    Else
                                        strutturaOpaca.writeOnDB(nomeDBRel, True, False, False, dbRel)
                                        elencoStrutture.Add(codice, strutturaOpaca)
                                        elencoStrutture_212.Add(strutturaOpaca.Nome, strutturaOpaca)
                                    End If

                                    strutturaOpaca = elencoStrutture(codice)
                                    uvalore = strutturaOpaca.U
                                    id_Struttura = strutturaOpaca.Id
                                    ' Counts the exterior variants derived during the import.
                                    cont212 += 1

                                End If

                            Else

                                strutturaOpaca = elencoStrutture(codice)
                                uvalore = strutturaOpaca.U
                                id_Struttura = strutturaOpaca.Id

                            End If

                        End If

                        ' From here on, any further adjacent space is handled as the neighbour.
                        primo = False

                    Next

                End If

                ' Reads name, description, family and geometry. A PlanarGeometry yields the
                ' polygon, its plan projection, the normal and the surface's vertical extent.
                For qx As Integer = 0 To superficie.Items.Count - 1

                    Select Case superficie.ItemsElementName(qx)

                        Case GB_XML.ItemsChoiceType6.Description
                            descrizioneSuperficie = superficie.Items(qx).ToString

                        Case GB_XML.ItemsChoiceType6.FamilyName
                            materialeFamily = superficie.Items(qx).ToString

                        Case GB_XML.ItemsChoiceType6.Name
                            nomeSuperficie = superficie.Items(qx).ToString

                        Case GB_XML.ItemsChoiceType6.PlanarGeometry

                            geoPiana = CType(superficie.Items(qx), GB_XML.PlanarGeometry)
                            ' Also writes the direction into NVersus; the returned area is not
                            ' used further here.
                            valoreArea = gbXML_CalcolaAreaEDirezione(geoPiana, NVersus)
                            PolyLoop = gbXML_ConvertiPolyLoop(lengthUnit, geoPiana.Items(0), PolyLoop2D, normale)

                            ' Horizontal surface types take their outline straight from the plan
                            ' projection. Walls need a footprint line instead.
                            If gbXML_isPlanare(superficie.surfaceType) Then

                                vertici.Clear()
                                For rc As Integer = 0 To PolyLoop2D.Count - 1
                                    vertici.Add(New System.Drawing.PointF(CSng(PolyLoop2D(rc).X), CSng(PolyLoop2D(rc).Y)))
                                Next

                            Else

                                ' The wall's footprint in plan comes from its 3D polygon and
                                ' normal. Its first segment gives the wall direction.
                                vertici = gbXML_EstraiImpronta(1.0, PolyLoop, normale)
                                direzione = New Vector3D(vertici(1).X - vertici(0).X, vertici(1).Y - vertici(0).Y, 0.0)

                                ' The sign of the cross product's Z tells which side the normal
                                ' lies on. Direction (1,0,0) with normal (0,-1,0) gives Z = -1, so
                                ' the wall is aligned right.
                                If Vector3D.CrossProduct(direzione, normale).Z < 0.0 Then
                                    allineamento = Struttura.E_TIPO_ALLINEAMENTO.E_DESTRA
                                Else
                                    allineamento = Struttura.E_TIPO_ALLINEAMENTO.E_SINISTRA
                                End If

                            End If

                            ' Wall height and the level search for shades both use this range.
                            zMin = PolyLoop.Min(Function(p) p.Z)
                            zMax = PolyLoop.Max(Function(p) p.Z)

                        Case GB_XML.ItemsChoiceType6.RectangularGeometry

                            geoRett = CType(superficie.Items(qx), GB_XML.RectangularGeometry)
                            gbXML_getRettangolo(lengthUnit, geoRett, xApertura, yApertura, larghezza, altezza, hsottofinestra, rettangolo)

                    End Select

                Next

                ' Nothing is drawn without a polygon; the surface's openings are skipped too.
                If IsNothing(PolyLoop) OrElse PolyLoop.Count = 0 Then Continue For

                If strutturaOpaca IsNot Nothing Then
                    ' Thickness is stored in millimetres: 300 becomes 0.3 m for the graphic
                    ' commands.
                    spessore = strutturaOpaca.Spessore / 1000.0
                End If

                ' Surfaces without an owning level, such as shades, fall back to level 0. From
                ' here the guard only depends on having vertices.
                If indicelivello = -1 Then indicelivello = 0

                If indicelivello <> -1 AndAlso vertici.Count > 0 Then

                    If gbXML_isPlanare(superficie.surfaceType) Then

                        Select Case superficie.surfaceType

                            Case GB_XML.surfaceTypeEnum.Roof

                                ' The roof sits on the ceiling plus its own thickness: 5.7 + 0.3
                                ' gives 6.0.
                                quotaCopertura = quotaSoffitto + spessore
                                xstruttura = ClGlobal.edificio.Comando_Aggiungi_Copertura(indicelivello, nomeSuperficie, vertici, PolyLoop, id_Struttura, materialeCode, uvalore, verso, 0, spessore, quotaCopertura, Struttura.E_COLORE_INTERNO.NESSUNO)

                                ' Removing the id marks the structure as used, so the final
                                ' cleanup keeps it.
                                If elencoElementiStrutture.Contains(id_Struttura) Then
                                    elencoElementiStrutture.Remove(id_Struttura)
                                End If

                            Case GB_XML.surfaceTypeEnum.Ceiling, GB_XML.surfaceTypeEnum.UndergroundCeiling

                                xstruttura = ClGlobal.edificio.Comando_Aggiungi_Soffitto(indicelivello, nomeSuperficie, vertici, id_Struttura, materialeCode, uvalore, verso, 0, spessore, Struttura.E_COLORE_INTERNO.NESSUNO)

                                If elencoElementiStrutture.Contains(id_Struttura) Then
                                    elencoElementiStrutture.Remove(id_Struttura)
                                End If

                            Case GB_XML.surfaceTypeEnum.InteriorFloor, GB_XML.surfaceTypeEnum.ExposedFloor, GB_XML.surfaceTypeEnum.UndergroundSlab, GB_XML.surfaceTypeEnum.RaisedFloor, GB_XML.surfaceTypeEnum.SlabOnGrade

                                xstruttura = ClGlobal.edificio.Comando_Aggiungi_Pavimento(indicelivello, nomeSuperficie, vertici, id_Struttura, materialeCode, uvalore, verso, 0, spessore, Struttura.E_COLORE_INTERNO.NESSUNO)

                                If elencoElementiStrutture.Contains(id_Struttura) Then
                                    elencoElementiStrutture.Remove(id_Struttura)
                                End If

                            Case GB_XML.surfaceTypeEnum.Shade

                                hOmbra = 0.0

                                ' Searches levels from index 1 up for one whose span, from Quota
                                ' to Quota + hNetta + hSof, contains the shade's top. Quota 0,
                                ' hNetta 2.7 and hSof 0.3 contain zMax 2.9.
                                For ru As Integer = 1 To ClGlobal.edificio.Livelli.Count - 1

                                    lvl = ClGlobal.edificio.Livelli(ru)

                                    If lvl.Quota <= zMax AndAlso lvl.Quota + lvl.hNetta + lvl.hSof >= zMax Then
                                        indicelivello = ru
                                        hOmbra = lvl.hNetta
                                        Exit For
                                    End If

                                    lvl = Nothing

                                Next

                                ' A shade matched to a level becomes a horizontal overhang on the
                                ' level below that index. Its id is recorded so the obstacle pass
                                ' skips it.
                                If indicelivello <> 0 Then
                                    slabbedslabs.Add(superficie.id)
                                    ClGlobal.edificio.Comando_Aggiungi_AggettoOrizzontale(indicelivello - 1, nomeSuperficie, vertici, 0, materialeCode, uvalore, "Esterno", 0, 0.0, Struttura.E_COLORE_INTERNO.NESSUNO)
                                End If

                        End Select

                    Else

                        ' Walls are created with the computed alignment, then switched to centred,
                        ' with explicit heights from the polygon's vertical extent.
                        xstruttura = ClGlobal.edificio.Comando_Aggiungi_Parete(indicelivello, nomeSuperficie, vertici, allineamento, id_Struttura, materialeCode, uvalore, verso, 0, spessore, normale, Struttura.E_COLORE_INTERNO.NESSUNO)
                        xstruttura.Allineamento = Struttura.E_TIPO_ALLINEAMENTO.MEZZERIA
                        xstruttura.DimensioniAuto = False
                        ' Height is the polygon's vertical span: zMin 3.0 and zMax 5.8 give 2.8
                        ' for both H1 and H2.
                        xstruttura.H1 = zMax - zMin
                        xstruttura.H2 = xstruttura.H1

                        centromuro = New Point3D((vertici(0).X + vertici(0).X) / 2.0, (vertici(0).Y + vertici(0).Y) / 2.0F, 0.0)

                        If elencoElementiStrutture.Contains(id_Struttura) Then
                            elencoElementiStrutture.Remove(id_Struttura)
                        End If

                    End If

                End If

                ' Openings are placed on the element just created for this surface, xstruttura,
                ' using its GUID.
                For sa As Integer = 0 To superficie.Items.Count - 1

                    ' Size, height, distance, structure and U are reset per item, so an opening
                    ' never inherits values from the previous one.
                    xApertura = 0.0
                    yApertura = 0.0
                    larghezza = 0.0
                    altezza = 0.0
                    hsottofinestra = 0.0
                    distanza3d = 0.0
                    id_Struttura = 0
                    uvalore = 0.0

                    Select Case superficie.ItemsElementName(sa)

                        Case GB_XML.ItemsChoiceType6.Opening

                            apertura = CType(superficie.Items(sa), GB_XML.Opening)

                            For se As Integer = 0 To apertura.Items.Count - 1

                                Select Case apertura.ItemsElementName(se)

                                    Case GB_XML.ItemsChoiceType5.RectangularGeometry

                                        geoRett = CType(apertura.Items(se), GB_XML.RectangularGeometry)
                                        gbXML_getRettangolo(lengthUnit, geoRett, xApertura, yApertura, larghezza, altezza, hsottofinestra, rettangolocella)
                                        ' The sill height from the rectangle is made relative to
                                        ' the level base by subtracting quotaBaseLivello.
                                        hsottofinestra -= quotaBaseLivello

                                    Case GB_XML.ItemsChoiceType5.PlanarGeometry

                                        geoPiana = CType(apertura.Items(se), GB_XML.PlanarGeometry)
                                        valoreAreaApertura = gbXML_CalcolaAreaEDirezione(CType(apertura.Items(se), GB_XML.PlanarGeometry), "")
                                        ' The opening polygon replaces PolyLoop. Its lowest point
                                        ' and its centroid give the sill height and the position
                                        ' along the wall.
                                        PolyLoop = gbXML_ConvertiPolyLoop(lengthUnit, geoPiana.Items(0), PolyLoop2D)

                                        If IsNothing(PolyLoop) OrElse PolyLoop.Count = 0 Then Exit Select

                                        ' Sentinels: any vertex lowers the minimum below
                                        ' Double.MaxValue, which the check below relies on.
                                        puntoMin.Z = Double.MaxValue
                                        puntoMax.Z = Double.MinValue
                                        centrofinestra = New Point3D(0.0, 0.0, 0.0)

                                        For Each punto3d As Point3D In PolyLoop
                                            puntoMin.Z = Math.Min(puntoMin.Z, punto3d.Z)
                                            puntoMax.Z = Math.Max(puntoMax.Z, punto3d.Z)
                                            centrofinestra.X += punto3d.X
                                            centrofinestra.Y += punto3d.Y
                                            centrofinestra.Z += punto3d.Z
                                        Next

                                        ' The centroid is the mean of the vertices: corners at x 1
                                        ' and 3 give x 2.
                                        centrofinestra.X /= PolyLoop.Count
                                        centrofinestra.Y /= PolyLoop.Count
                                        centrofinestra.Z /= PolyLoop.Count

                                        ' Sill height from the polygon replaces any rectangle
                                        ' value: the lowest Z, minus the level base, plus the
                                        ' quota of the level at index 1. Z 4.0, base 3.0 and quota
                                        ' 0 give 1.0.
                                        If puntoMin.Z <> Double.MaxValue Then
                                            quotaPrimoLivello = ClGlobal.edificio.Livelli(1).Quota
                                            hsottofinestra = puntoMin.Z
                                            hsottofinestra -= quotaBaseLivello
                                            hsottofinestra += quotaPrimoLivello
                                        End If

                                    Case GB_XML.ItemsChoiceType5.Name
                                        nomeApertura = apertura.Items(se).ToString

                                    Case GB_XML.ItemsChoiceType5.ShadingCoeff

                                    Case GB_XML.ItemsChoiceType5.SolarHeatGainCoeff

                                    Case GB_XML.ItemsChoiceType5.Transmittance

                                    Case GB_XML.ItemsChoiceType5.Uvalue

                                        valoreU = CType(apertura.Items(se), GB_XML.Uvalue)
                                        uvalore = Convert.ToDouble(valoreU.Value)

                                    Case GB_XML.ItemsChoiceType5.Reflectance

                                End Select

                            Next

                            ' Sizes go to centimetres for names and geometry: 1.2 m becomes 120.
                            ' CInt rounds to the nearest integer.
                            valoreLarghezza = CInt(larghezza * 100.0)
                            valoreAltezza = CInt(altezza * 100.0)

                            If apertura.windowTypeIdRef <> "" Then

                                codice = apertura.windowTypeIdRef
                                ' Window variants are keyed by type, size and direction, for
                                ' example "W1-120-150-Esterno". Same-size windows facing the same
                                ' way share one record.
                                Nome_Struttura_Finestra = codice & "-" & valoreLarghezza.ToString("N0") & "-" & valoreAltezza.ToString("N0") & "-" & verso
                                vetro = Nothing

                                If elencoFinestre.ContainsKey(Nome_Struttura_Finestra) = True Then

                                    vetro = elencoFinestre(Nome_Struttura_Finestra)

                                Else

                                    If elencoFinestre.ContainsKey(codice) = True Then

                                        ' A new size or direction clones the base window type. The
                                        ' clone gets a new GUID and id 0, so writing it creates a
                                        ' separate record.
                                        vetro = elencoFinestre(codice).Clone()

                                        vetro.Id = 0
                                        vetro.GUID = System.Guid.NewGuid().ToString
                                        vetro.Nome = vetro.Note & " " & valoreLarghezza.ToString("N0") & "x" & valoreAltezza.ToString("N0") & "-" & verso

                                        vetro.primoGeometria.Larghezza = valoreLarghezza
                                        vetro.primoGeometria.Altezza = valoreAltezza
                                        vetro.primoGeometria.SpessLatDestro = 1
                                        vetro.primoGeometria.SpessLatSinistro = 1
                                        ' Glazed area in square metres from centimetres: 120 × 150
                                        ' / 10000 gives 1.8.
                                        vetro.primoGeometria.Ag = (valoreLarghezza * valoreAltezza) / 10000.0
                                        vetro.primoGeometria.SpessSup = 1
                                        vetro.primoGeometria.SpessInf = 1

                                        vetro.DisperdeVerso = verso

                                        ' A U value given on the opening overrides the cloned one;
                                        ' zero means none was given.
                                        Select Case uvalore

                                            Case 0

                                            Case Else

                                                vetro.U = uvalore
                                                vetro.Uw = uvalore

                                        End Select

                                        ' Recomputed after the geometry and U change, before it is
                                        ' written and registered under its sized key.
                                        vetro.Calcolo_Completo()
                                        vetro.writeOnDB(nomeDBRel, True, False, False, dbRel)
                                        elencoFinestre.Add(Nome_Struttura_Finestra, vetro)

                                    End If

                                End If

                                ' Without a window type match the opening keeps structure id 0 and
                                ' the file's U value.
                                If vetro IsNot Nothing Then
                                    id_Struttura = vetro.Id
                                    uvalore = vetro.U
                                End If

                            Else

                                If apertura.constructionIdRef <> "" Then

                                    ' Openings without a window type use their construction's wall
                                    ' variant, turned into a door structure sized to the opening.
                                    codice = apertura.constructionIdRef & "-PARETE"
                                    Nome_Struttura_Finestra = codice & "-" & valoreLarghezza.ToString("N0") & "-" & valoreAltezza.ToString("N0") & "-" & verso
                                    opaco = Nothing

                                    If elencoStrutture.ContainsKey(Nome_Struttura_Finestra) = True Then

                                        opaco = elencoStrutture(Nome_Struttura_Finestra)

                                    Else

                                        If elencoStrutture.ContainsKey(codice) = True Then

                                            opaco = New Opaca
                                            opaco.FromXML(elencoStrutture(codice).ToXML())
                                            opaco.SetTipo(Opaca.E_TIPO.PORTA)
                                            opaco.Id = 0
                                            opaco.GUID = System.Guid.NewGuid().ToString()
                                            opaco.Nome = opaco.Note & " " & valoreLarghezza.ToString("N0") & "x" & valoreAltezza.ToString("N0") & "-" & verso
                                            opaco.L = valoreLarghezza
                                            opaco.H = valoreAltezza
                                            opaco.DisperdeVerso = verso
                                            opaco.NomeDB = nomeDBRel
                                            opaco.ResettaAdduttanze(Nothing)
                                            ' A U value read from the opening replaces the copied
                                            ' one before the door record is written.
                                            If uvalore <> 0 Then opaco.U = uvalore
                                            opaco.writeOnDB(nomeDBRel, True, False, False, dbRel)

                                            elencoStrutture.Add(Nome_Struttura_Finestra, opaco)

                                        End If

                                    End If

                                    If opaco IsNot Nothing Then
                                        id_Struttura = opaco.Id
                                        uvalore = opaco.U
                                    End If

                                End If

                            End If

                            ' Levelling the wall reference point to the window's height makes the
                            ' distance horizontal only. That distance is then passed as the
                            ' opening's position on the wall.
                            centromuro.Z = centrofinestra.Z
                            distanzaVettore = centromuro - centrofinestra
                            distanza3d = distanzaVettore.GetLength()

                            ' A wall with a positive bottom offset has it subtracted, so the sill
                            ' is measured from the wall's own bottom.
                            If xstruttura.HSotto > 0 Then
                                hsottofinestra -= xstruttura.HSotto
                            End If

                            ' Fixed and operable windows use the window record; doors and
                            ' skylights follow. Other opening types are not placed.
                            If apertura.openingType = GB_XML.openingTypeEnum.FixedWindow OrElse apertura.openingType = GB_XML.openingTypeEnum.OperableWindow Then

                                ClGlobal.edificio.Comando_Aggiungi_Finestra(indicelivello, nomeApertura, xstruttura.GUID, distanza3d, id_Struttura, uvalore, verso, altezza, larghezza, hsottofinestra, spessore)

                                If elencoElementiFinestre.Contains(id_Struttura) Then
                                    elencoElementiFinestre.Remove(id_Struttura)
                                End If

                            Else

                                If apertura.openingType = GB_XML.openingTypeEnum.NonSlidingDoor OrElse apertura.openingType = GB_XML.openingTypeEnum.SlidingDoor Then

                                    ' Doors are opaque structures, so their id is struck from the
                                    ' structure list, not the window list.
                                    ClGlobal.edificio.Comando_Aggiungi_Porta(indicelivello, nomeApertura, xstruttura.GUID, distanza3d, "KA", id_Struttura, uvalore, verso, altezza, larghezza, hsottofinestra, spessore)

                                    If elencoElementiStrutture.Contains(id_Struttura) Then
                                        elencoElementiStrutture.Remove(id_Struttura)
                                    End If

                                Else

                                    If apertura.openingType = GB_XML.openingTypeEnum.FixedSkylight OrElse apertura.openingType = GB_XML.openingTypeEnum.OperableSkylight Then

                                        verticiLucernario = New List(Of System.Drawing.PointF)

                                        ' Skylights take their outline from the opening polygon's
                                        ' X and Y, ignoring Z.
                                        For ti As Integer = 0 To PolyLoop.Count - 1
                                            verticiLucernario.Add(New System.Drawing.PointF(CSng(PolyLoop(ti).X), CSng(PolyLoop(ti).Y)))
                                        Next

                                        ClGlobal.edificio.Comando_Aggiungi_FinestraSuperficiale(indicelivello, nomeApertura, xstruttura.GUID, distanza3d, id_Struttura, uvalore, verso, altezza, larghezza, hsottofinestra, spessore, verticiLucernario)

                                        If elencoElementiFinestre.Contains(id_Struttura) Then
                                            elencoElementiFinestre.Remove(id_Struttura)
                                        End If

                                    End If

                                End If

                            End If

                    End Select

                Next

            Next

            ' Name-based reuse is only needed while placing surfaces.
            elencoStrutture_212.Clear()

            Dim ombrePoligoni As New List(Of Polygon3D)
            Dim ombreVertici As New List(Of List(Of System.Drawing.PointF))
            Dim ombreNomi As New List(Of String)
            Dim hOstacolo As Single

            ' Collects horizontal shades that did not become overhangs, with their plan vertices
            ' and names, keeping the three lists aligned by index.
            For Each ombra In esternoOmbreggiatureSuperfici

                For indiceOmbra As Integer = 0 To ombra.Items.Count - 1

                    Select Case ombra.ItemsElementName(indiceOmbra)

                        Case GB_XML.ItemsChoiceType6.PlanarGeometry

                            geoPiana = CType(ombra.Items(indiceOmbra), GB_XML.PlanarGeometry)
                            valoreArea = gbXML_CalcolaAreaEDirezione(geoPiana, NVersus)
                            PolyLoop = gbXML_ConvertiPolyLoop(lengthUnit, geoPiana.Items(0), PolyLoop2D, normale)

                            vertici = New List(Of System.Drawing.PointF)
                            For ts As Integer = 0 To PolyLoop2D.Count - 1
                                vertici.Add(New System.Drawing.PointF(CSng(PolyLoop2D(ts).X), CSng(PolyLoop2D(ts).Y)))
                            Next

                            ' Only horizontal shade polygons can form the top or bottom of an
                            ' obstacle.
                            If èOrizzontale(PolyLoop) Then

                                If slabbedslabs.Contains(ombra.id) Then
                                Else
                                    ombrePoligoni.Add(PolyLoop)
                                    ombreVertici.Add(vertici)
                                    ' Geometry read before the name gets a blank placeholder name,
                                    ' which the Name case then overwrites.
                                    If ombreNomi.Count < ombreVertici.Count Then
                                        ombreNomi.Add("")
                                    End If
                                End If

                            End If

                        Case GB_XML.ItemsChoiceType6.Name

                            nomeSuperficie = ombra.Items(indiceOmbra).ToString

                            ' Overhang shades contribute no name, so the name list does not drift
                            ' out of step with the polygons.
                            If slabbedslabs.Contains(ombra.id) Then Continue For

                            ' A name read after its geometry replaces the placeholder at the last
                            ' index; one read first is appended and matched by the next polygon.
                            If ombreNomi.Count < ombreVertici.Count Then
                                ombreNomi.Add(nomeSuperficie)
                            Else
                                ombreNomi(ombreVertici.Count - 1) = nomeSuperficie
                            End If

                    End Select

                Next

            Next

            ' Two horizontal shades that match as a pair, one above the other, form a solid
            ' obstacle. Each polygon is paired with the first match found after it.
            If ombrePoligoni.Count > 0 Then

                hOstacolo = 0

                For uc As Integer = 0 To ombrePoligoni.Count - 1

                    For uf As Integer = uc + 1 To ombrePoligoni.Count - 1

                        If èGemello(ombrePoligoni(uc), ombrePoligoni(uf)) Then

                            ' Obstacle height is the vertical gap between the pair's first
                            ' vertices: 0.0 and 6.0 give 6.0.
                            hOstacolo = Math.Abs(ombrePoligoni(uc)(0).Z - ombrePoligoni(uf)(0).Z)
                            ' The obstacle is placed on level 1 with the lower-index polygon's
                            ' name and outline, facing outside.
                            ClGlobal.edificio.Comando_Aggiungi_Ostacolo(1, ombreNomi(uc), ombreVertici(uc), hOstacolo, 0, materialeCode, 0.0, "Esterno", 0, 0.0, Struttura.E_COLORE_INTERNO.NESSUNO)
                            Exit For

                        End If

                    Next

                Next

            End If

            ombrePoligoni.Clear()
            ombreVertici.Clear()
            ombreNomi.Clear()
            slabbedslabs.Clear()

            ' Whatever is still listed was imported but never used by any surface or opening, so
            ' it is deleted from the database.
            For Each idStruttura In elencoElementiStrutture
                clCollezioneOpache.Elimina(nomeDBRel, idStruttura, Nothing)
            Next

            For Each idFinestra In elencoElementiFinestre
                clCollezioneFinestre.Elimina(nomeDBRel, idFinestra, Nothing)
            Next

            frm.ProgressBar1.Increment(1)
            Application.DoEvents()

            ' Zones with a negative number had their space turned into an unconditioned zone. The
            ' thermal zone created for them is deleted using the absolute value.
            For Each coppiaZona In zone
                If coppiaZona.Value < 0 Then
                    clCollezione_ZoneRiscaldate.Elimina(nomeDBRel, Math.Abs(coppiaZona.Value))
                End If
            Next

            ' Closed only after the last delete; every write above used this connection.
            clHelperDBSqlCE.ChiudiDB(dbRel)

            ' The placeholder level moved to -1000 at the start is removed once imported levels
            ' exist. It is assumed to be at index 0.
            If xnumerolivelli = 1 Then

                If ClGlobal.edificio.Livelli.Count > 1 Then
                    ClGlobal.edificio.Livelli.RemoveAt(0)
                End If

            End If

            ' Refreshes the project's municipality, zone and structure data from everything
            ' written above.
            clDati.AggiornaDati_Comune_Zone_Strutture(ClGlobal.folderTemp, ClGlobal.prog, True)

            ' The altitude from the Location element is stored for the municipality only now,
            ' after the data refresh.
            Elementi.Comune.SetAltitudine_Relazione(ClGlobal.prog.Comune, altitudine, ClGlobal.File_DB)
            Call frm.Dispose()

            ' Reached even if statements failed along the way, since errors resume at the next
            ' line.
            gbXML_Importa = True

        End Function

    End Class
End Namespace

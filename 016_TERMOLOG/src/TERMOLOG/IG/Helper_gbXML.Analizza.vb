' Reads a gbXML file and condenses it into a list of string pairs: a label and a text value. The
' one function walks the root items by type. It counts campuses, buildings, spaces, storeys,
' surfaces, zones, constructions, layers, materials and window types. It also copies selected
' location, building and zone text fields into locals. Document-history entries are inserted at
' the head of the list, and the count rows, each passed through giudizio with a flag, are appended
' at the end in a fixed order. A failed read instead returns a single labelled error row.
Imports TERMOLOG.Strumenti.forms
Imports TERMOLOG.IG.Costanti
Imports TERMOLOG.IG.GB_XML
Imports TERMOLOG.Archivi.arSurface
Imports TERMOLOG.Archivi.arZona
Imports TERMOLOG.Archivi.arSpace
Imports TERMOLOG.Archivi.arConstruction
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi.arGeneric
Imports RensaTra
Namespace TERMOLOG.IG
Partial Public Class Helper_gbXML

    ''' <summary>
    ''' Returns the summary rows for the gbXML file named by nomefilexml. The first item of each
    ''' tuple is a label such as "Campus" or "ProgramInfo", and the second is the matching text.
    ''' nomeDBRel is taken as a parameter but is not read in the body.
    ''' </summary>
    Public Shared Function gbXML_Analizza(nomefilexml As String, nomeDBRel As String) As List(Of Tuple(Of String, String))
        ' With Resume Next in force, a statement that raises an error is skipped and the next one
        ' runs. Exceptions therefore never leave this function, and the counts reflect whatever
        ' was walked before and after a failing step. The Err object keeps the last error, which
        ' the read check below relies on.
        On Error Resume Next
        ' Collects the result rows. Insert(0, …) is used for history rows and Add for count rows,
        ' so history always ends up ahead of the counts.
        Dim gb = New List(Of Tuple(Of String, String))()
        ' Deserializes the file through gbXML_Read. A Nothing result is the only failure this
        ' function reports as a row.
        Dim gx As TERMOLOG.IG.GB_XML.gbXML = gbXML_Read(nomefilexml)

        ' On a failed read, the list holds just one row: the label is "!" joined to the String35
        ' resource, and the value is Err.Description from the last error raised, if any.
        If (gx Is Nothing) Then
            gb.Add(New Tuple(Of String, String)("!" & My.Resources.String35, Err.Description))
            Return gb
        End If

        ' The counters start at zero and each goes up by one per matching element. Campus and the
        ' lists at the document root are counted at the root; buildings and surfaces are counted
        ' inside campuses; spaces and storeys are counted inside buildings.
        Dim campus = 0
        Dim building = 0
        Dim spaces = 0
        Dim storeys = 0
        Dim surfaces = 0
        Dim zones = 0
        ' These string locals are filled from location, building and zone elements as they are
        ' met. A later element overwrites an earlier one, so the final values come from the last
        ' match in document order.
        Dim nomeProject As String, tipoBuilding As String
        Dim street As String
        Dim nomeFloor As String
        Dim latitude As String
        Dim longitude As String
        Dim zipcodepostalcode As String
        Dim paesePercorsoFile As String
        Dim constructions = 0
        Dim layers = 0
        Dim materials = 0
        Dim windowstypes = 0

        ' Visits each root element once, in document order. The element's runtime type picks the
        ' branch below.
        For Each item In gx.Items

            ' Select Case True runs the first Case whose TypeOf test is True. An element whose
            ' type matches no Case is passed over without effect.
            Select Case True

                Case TypeOf item Is Campus
                    Dim c = CType(item, Campus)
                    ' Counts each Campus element. Its child items (location, buildings, surfaces)
                    ' are then examined one level down.
                    campus += 1
                    'IdentifierSpecified
                    'Identifier
                    For Each itemcamp In c.Items
                        Select Case True

                            Case TypeOf itemcamp Is Location
                                Dim lo = CType(itemcamp, Location)

                                'City
                                'Country
                                'Description

                                If lo.Name <> "" Then
                                    ' Keeps only the text before the first comma, so a Name of
                                    ' "Rome, Italy" gives "Rome", and a Name with no comma is kept
                                    ' whole. The <> "" test above also skips a Name that is
                                    ' Nothing, because VB compares Nothing as an empty string.
                                    paesePercorsoFile = lo.Name.Split(CChar(","))(0)
                                End If

                                'PostalCode
                                If lo.LatitudeSpecified Then
                                    ' Latitude is read only when LatitudeSpecified is set. With
                                    ' the XmlSerializer Specified pattern, a cleared flag means
                                    ' the attribute was absent and the value field holds only its
                                    ' default.
                                    latitude = lo.Latitude.ToString
                                End If

                                'StreetAddress
                                If lo.LongitudeSpecified Then
                                    ' Longitude follows the same rule, guarded by
                                    ' LongitudeSpecified.
                                    longitude = lo.Longitude.ToString
                                End If

                                ' An empty or missing postal code leaves any earlier value in
                                ' place, so the last non-empty one wins.
                                If lo.ZipcodeOrPostalCode <> "" Then
                                    zipcodepostalcode = lo.ZipcodeOrPostalCode
                                End If

                            Case TypeOf itemcamp Is Building
                                building += 1
                                Dim b = CType(itemcamp, Building)

                                ' Uses an index rather than For Each because ItemsElementName(ii)
                                ' is the parallel array that names the XML element behind
                                ' Items(ii). Strings and decimals cannot be told apart by type
                                ' alone, so that name is what tells them apart.
                                For ii As Integer = 0 To b.Items.Count - 1
                                    Dim itembuild = b.Items(ii)
                                    Select Case True

                                        Case TypeOf itembuild Is Space
                                            ' Each Space directly under a Building adds one to
                                            ' spaces, whatever it contains.
                                            spaces += 1
                                            Dim s = CType(itembuild, Space)

                                            'SpaceBoundary
                                            'Area
                                            If s.spaceTypeSpecified Then
                                                ' spaceType is examined only when spaceTypeSpecified
                                                ' is set. The single Case listed has no statements,
                                                ' so no space type changes the result.
                                                Select Case s.spaceType
                                                    Case spaceTypeEnum.ActiveStorageHospitalOrHealthcare
                                                End Select

                                            End If

                                            ' The child items of a space are matched by type, but
                                            ' no branch changes a counter or a local.
                                            For Each itemSpace In s.Items

                                                Select Case True

                                                    Case TypeOf itemSpace Is Area

                                                    Case TypeOf itemSpace Is Volume

                                                    Case TypeOf itemSpace Is PlanarGeometry

                                                    Case TypeOf itemSpace Is ShellGeometry

                                                End Select
                                            Next

                                        Case TypeOf itembuild Is BuildingStorey
                                            Dim bs = CType(itembuild, BuildingStorey)
                                            ' Each BuildingStorey directly under a Building adds
                                            ' one to storeys.
                                            storeys += 1

                                        Case TypeOf itembuild Is String
                                            'Address
                                            'City
                                            'Country
                                            Select Case b.ItemsElementName(ii)
                                                Case ItemsChoiceType3.StreetAddress
                                                    street = itembuild.ToString
                                                Case ItemsChoiceType3.Name
                                                    ' A building's Name is stored in nomeProject. A Zone
                                                    ' processed later clears this and may replace it.
                                                    nomeProject = itembuild.ToString
                                                Case ItemsChoiceType3.Description
                                                    tipoBuilding = itembuild.ToString
                                            End Select
                                            'PostalCode

                                        Case TypeOf itembuild Is Decimal
                                            ' AverageNumberOfFloors is matched, but its decimal
                                            ' value is not stored.
                                            Select Case b.ItemsElementName(ii)
                                                Case ItemsChoiceType3.AverageNumberOfFloors

                                            End Select

                                        Case TypeOf itembuild Is MeterId

                                        Case TypeOf itembuild Is PeakDomesticHotWaterFlow

                                        Case TypeOf itembuild Is ShellGeometry

                                        Case TypeOf itembuild Is SpaceBoundary

                                        Case TypeOf itembuild Is Area

                                        Case TypeOf itembuild Is InfiltrationFlow

                                        Case TypeOf itembuild Is IntEquipId

                                    End Select


                                Next

                            ' Surfaces are counted only when they sit directly under a Campus. A
                            ' Surface element elsewhere does not add to surfaces.
                            Case TypeOf itemcamp Is Surface
                                Dim s = CType(itemcamp, Surface)
                                surfaces += 1


                                'IdentifierSpecified
                                'SurfaceExposedToEnum
                                'ConstructionidRef
                                'Area
                                'PlanarGeometry
                                'azimuth

                            Case Else

                        End Select
                    Next

                Case TypeOf item Is Zone
                    Dim z = CType(item, Zone)
                    ' Each Zone at the root adds one to zones, whatever its contents.
                    zones += 1

                    ' Clears the three name locals at the start of each zone. After the loop they
                    ' therefore hold the values from the last zone, or stay empty if that zone
                    ' lacks them, even when a Building set them earlier.
                    nomeProject = ""
                    tipoBuilding = ""
                    nomeFloor = ""

                    ' Index loop for the same reason as in the Building branch:
                    ' ItemsElementName(j) is needed to tell string and decimal children apart.
                    For j As Integer = 0 To z.Items.Length - 1

                        Dim itemz = z.Items(j)

                        Select Case True

                            Case TypeOf itemz Is DesignHeatT
                                Dim itz = CType(itemz, DesignHeatT)
                            Case TypeOf itemz Is DesignCoolT
                                Dim itz = CType(itemz, DesignCoolT)
                            Case TypeOf itemz Is AirLoopId
                                Dim itz = CType(itemz, AirLoopId)
                            Case TypeOf itemz Is BaseboardHeatingType
                                Dim itz = CType(itemz, BaseboardHeatingType)
                                ' The baseboard unit is tested only when unitSpecified marks it as
                                ' present. None of its branches records anything.
                                If itz.unitSpecified Then
                                    Select Case itz.unit
                                        Case baseboardHeatingTypeEnum.ACH

                                        Case baseboardHeatingTypeEnum.Electric

                                        Case baseboardHeatingTypeEnum.HotWater

                                    End Select
                                End If
                            Case TypeOf itemz Is Flow
                                Dim itz = CType(itemz, Flow)
                                ' The Flow unit is switched on without a Specified check. Every
                                ' branch is empty, so the unit does not affect the result.
                                Select Case itz.unit
                                    Case flowUnitEnum.CFM

                                    Case flowUnitEnum.CubicMPerHr

                                    Case flowUnitEnum.Fraction

                                    Case flowUnitEnum.GPH

                                    Case flowUnitEnum.GPM

                                    Case flowUnitEnum.LPerSec

                                    Case flowUnitEnum.LPM

                                End Select
                            Case TypeOf itemz Is FlowPerArea
                                Dim itz = CType(itemz, FlowPerArea)
                                Select Case itz.unit
                                    Case flowPerAreaUnitEnum.CFMPerSquareFoot

                                    Case flowPerAreaUnitEnum.LPerSecPerSquareM

                                    Case flowPerAreaUnitEnum.NotSpecified

                                    Case flowPerAreaUnitEnum.BtuHrPerSquareFoot

                                    Case flowPerAreaUnitEnum.FractionPerSquareSecond

                                    Case flowPerAreaUnitEnum.CubicMPerSecPerSquareM

                                    Case flowPerAreaUnitEnum.CubicMPerHourPerSquareM

                                End Select

                            Case TypeOf itemz Is FlowPerPerson
                                Dim itz = CType(itemz, FlowPerPerson)
                                Select Case itz.unit
                                    Case flowUnitEnum.CFM

                                    Case flowUnitEnum.CubicMPerHr

                                    Case flowUnitEnum.Fraction

                                    Case flowUnitEnum.GPH

                                    Case flowUnitEnum.GPM

                                    Case flowUnitEnum.LPerSec

                                    Case flowUnitEnum.LPM

                                End Select

                            Case TypeOf itemz Is HydronicLoopId
                                Dim itz = CType(itemz, HydronicLoopId)
                                Select Case itz.hydronicLoopType
                                    Case loopTypeEnum.CondenserWater

                                    Case loopTypeEnum.DomesticHotWater

                                    Case loopTypeEnum.HotWater

                                    Case loopTypeEnum.PotableWaterLoop

                                    Case loopTypeEnum.PrimaryChilledWater

                                    Case loopTypeEnum.SecondaryChilledWater

                                    Case loopTypeEnum.TwoPipe

                                    Case loopTypeEnum.WaterLoopHeatPump

                                End Select

                            Case TypeOf itemz Is IndoorAirQuality
                                Dim itz = CType(itemz, IndoorAirQuality)
                                ' Walks the children of IndoorAirQuality by type. None of the
                                ' matches changes state.
                                For Each zzz In itz.Items
                                    Select Case True

                                        Case TypeOf zzz Is EmissionRate

                                        Case TypeOf zzz Is HighLimit

                                        Case TypeOf zzz Is SinkRate

                                    End Select
                                Next

                            Case TypeOf itemz Is MaxOAFlowPerZone
                                Dim itz = CType(itemz, MaxOAFlowPerZone)
                                Select Case itz.unit
                                    Case flowUnitEnum.CFM

                                    Case flowUnitEnum.CubicMPerHr

                                    Case flowUnitEnum.Fraction

                                    Case flowUnitEnum.GPH

                                    Case flowUnitEnum.GPM

                                    Case flowUnitEnum.LPerSec

                                    Case flowUnitEnum.LPM

                                End Select

                            Case TypeOf itemz Is MinOAFlowPerZone
                                Dim itz = CType(itemz, MinOAFlowPerZone)
                                Select Case itz.unit
                                    Case flowUnitEnum.CFM

                                    Case flowUnitEnum.CubicMPerHr

                                    Case flowUnitEnum.Fraction

                                    Case flowUnitEnum.GPH

                                    Case flowUnitEnum.GPM

                                    Case flowUnitEnum.LPerSec

                                    Case flowUnitEnum.LPM

                                End Select
                            Case TypeOf itemz Is MinimumOutdoorAirControlType
                                Dim itz = CType(itemz, MinimumOutdoorAirControlType)
                                Select Case itz.unit
                                    Case minimumOutdoorAirControlTypeEnum.FixedMinimum

                                    Case minimumOutdoorAirControlTypeEnum.ProportionalMinimum

                                    Case minimumOutdoorAirControlTypeEnum.FixedQuantity

                                    Case minimumOutdoorAirControlTypeEnum.FixedRatio

                                    Case minimumOutdoorAirControlTypeEnum.ProportionalQuantity

                                    Case minimumOutdoorAirControlTypeEnum.NotSpecified

                                    Case minimumOutdoorAirControlTypeEnum.Other

                                End Select
                            Case TypeOf itemz Is OAFlowPerArea
                                Dim itz = CType(itemz, OAFlowPerArea)
                                Select Case itz.unit
                                    Case flowPerAreaUnitEnum.CFMPerSquareFoot

                                    Case flowPerAreaUnitEnum.LPerSecPerSquareM

                                    Case flowPerAreaUnitEnum.NotSpecified

                                    Case flowPerAreaUnitEnum.BtuHrPerSquareFoot

                                    Case flowPerAreaUnitEnum.FractionPerSquareSecond

                                    Case flowPerAreaUnitEnum.CubicMPerSecPerSquareM

                                    Case flowPerAreaUnitEnum.CubicMPerHourPerSquareM

                                End Select

                            Case TypeOf itemz Is OAFlowPerPerson
                                Dim itz = CType(itemz, OAFlowPerPerson)
                                Select Case itz.unit
                                    Case flowUnitEnum.CFM

                                    Case flowUnitEnum.CubicMPerHr

                                    Case flowUnitEnum.Fraction

                                    Case flowUnitEnum.GPH

                                    Case flowUnitEnum.GPM

                                    Case flowUnitEnum.LPerSec

                                    Case flowUnitEnum.LPM

                                End Select

                            Case TypeOf itemz Is OAFlowPerZone
                                Dim itz = CType(itemz, OAFlowPerZone)
                                Select Case itz.unit
                                    Case flowUnitEnum.CFM

                                    Case flowUnitEnum.CubicMPerHr

                                    Case flowUnitEnum.Fraction

                                    Case flowUnitEnum.GPH

                                    Case flowUnitEnum.GPM

                                    Case flowUnitEnum.LPerSec

                                    Case flowUnitEnum.LPM

                                End Select

                            Case TypeOf itemz Is SecondaryFlow
                                Dim itz = CType(itemz, SecondaryFlow)
                                Select Case itz.unit
                                    Case flowUnitEnum.CFM

                                    Case flowUnitEnum.CubicMPerHr

                                    Case flowUnitEnum.Fraction

                                    Case flowUnitEnum.GPH

                                    Case flowUnitEnum.GPM

                                    Case flowUnitEnum.LPerSec

                                    Case flowUnitEnum.LPM

                                End Select

                            Case TypeOf itemz Is CADObjectId

                            Case TypeOf itemz Is String
                                ' For string children of a Zone, TypeCode goes to nomeFloor, Name
                                ' to nomeProject and Description to tipoBuilding. For example, a
                                ' zone with Name "Office" leaves nomeProject as "Office".
                                Select Case z.ItemsElementName(j)
                                    Case ItemsChoiceType22.TypeCode
                                        nomeFloor = itemz.ToString
                                    Case ItemsChoiceType22.Name
                                        nomeProject = itemz.ToString
                                    Case ItemsChoiceType22.Description
                                        tipoBuilding = itemz.ToString
                                End Select
                                'Address
                                'City
                                'Country
                                'PostalCode


                            Case TypeOf itemz Is Decimal
                                ' The three decimal sizing and capacity elements are matched, but
                                ' their values are not kept.
                                Select Case z.ItemsElementName(j)
                                    Case ItemsChoiceType22.BaseboardHeatingCapacity
                                    Case ItemsChoiceType22.CoolingSizingFactor
                                    Case ItemsChoiceType22.HeatingSizingFactor

                                End Select


                            Case Else

                        End Select

                    Next

                Case TypeOf item Is AirLoop
                    ' Air loops are cast but not counted and add no row.
                    Dim a = CType(item, TERMOLOG.IG.GB_XML.AirLoop)

                Case TypeOf item Is Schedule

                Case TypeOf item Is WeekSchedule

                Case TypeOf item Is DaySchedule
                    Dim ds = CType(item, DaySchedule)

                    ' The schedule type is switched on, but no branch acts. The ScheduleValue and
                    ' string items below are likewise only matched.
                    Select Case ds.scheduleType
                        Case scheduleTypeEnum.ActivityLevel

                        Case scheduleTypeEnum.Fraction

                        Case scheduleTypeEnum.OnOff

                        Case scheduleTypeEnum.ResetTemp

                        Case scheduleTypeEnum.Temp

                    End Select
                    For Each itemds In ds.Items
                        Select Case True
                            Case TypeOf itemds Is TERMOLOG.IG.GB_XML.ScheduleValue
                                Dim sv = CType(itemds, TERMOLOG.IG.GB_XML.ScheduleValue)

                            Case TypeOf itemds Is String

                        End Select

                    Next

                Case TypeOf item Is Construction
                    Dim cs = CType(item, GB_XML.Construction)
                    ' Constructions, layers, materials and window types are counted only when they
                    ' are direct root items.
                    constructions += 1


                Case TypeOf item Is Layer
                    Dim cs = CType(item, GB_XML.Layer)
                    layers += 1


                Case TypeOf item Is Material
                    Dim cs = CType(item, GB_XML.Material)
                    materials += 1


                Case TypeOf item Is WindowType
                    Dim cs = CType(item, GB_XML.WindowType)
                    windowstypes += 1

                Case TypeOf item Is DocumentHistory
                    Dim itemdoc = CType(item, DocumentHistory)
                    ' Each history child can add one row. Because rows are inserted at index 0,
                    ' the last one inserted ends up first: a ProgramInfo followed by a PersonInfo
                    ' yields PersonInfo, then ProgramInfo, then the count rows.
                    For Each itemh In itemdoc.Items
                        Select Case True

                            Case TypeOf itemh Is ProgramInfo
                                'Attachments
                                Dim pro = CType(itemh, ProgramInfo)
                                For Each itemprog In pro.Items
                                    Select Case True

                                        Case TypeOf itemprog Is String
                                            ' Only the first string child of a ProgramInfo is
                                            ' used. Exit For leaves the items loop right after
                                            ' inserting it, so at most one ProgramInfo row comes
                                            ' from each ProgramInfo.
                                            gb.Insert(0, New Tuple(Of String, String)("ProgramInfo", itemprog.ToString))
                                            Exit For

                                    End Select
                                Next

                            Case TypeOf itemh Is PersonInfo
                                Dim perso = CType(itemh, PersonInfo)

                                ' A PersonInfo adds a row whose value is its id attribute.
                                gb.Insert(0, New Tuple(Of String, String)("PersonInfo", perso.id))
                            Case Else

                        End Select

                    Next

                ' These root element types are recognised but neither counted nor reported.
                Case TypeOf item Is ExtEquip

                Case TypeOf item Is IntEquip

                Case TypeOf item Is HydronicLoop

                Case TypeOf item Is LightingControl

                Case TypeOf item Is LightingSystem

                Case TypeOf item Is Meter

                Case TypeOf item Is Results

                Case TypeOf item Is SimulationParameters

                Case TypeOf item Is Weather

            End Select

        Next
        ' Appends one row per counter, always in this order: Campus, Building, Spaces, Storeys,
        ' Surfaces, Zones, Constructions, Layers, Materials, WindowType. giudizio receives True
        ' only for campus, building and surface counts. For example, a file with one campus and
        ' two buildings calls giudizio(1, True) and then giudizio(2, True).
        gb.Add(New Tuple(Of String, String)("Campus", giudizio(campus, True)))
        gb.Add(New Tuple(Of String, String)("Building", giudizio(building, True)))
        gb.Add(New Tuple(Of String, String)("Spaces", giudizio(spaces, False)))
        gb.Add(New Tuple(Of String, String)("Storeys", giudizio(storeys, False)))
        gb.Add(New Tuple(Of String, String)("Surfaces", giudizio(surfaces, True)))
        gb.Add(New Tuple(Of String, String)("Zones", giudizio(zones, False)))
        gb.Add(New Tuple(Of String, String)("Constructions", giudizio(constructions, False)))
        gb.Add(New Tuple(Of String, String)("Layers", giudizio(layers, False)))
        gb.Add(New Tuple(Of String, String)("Materials", giudizio(materials, False)))
        gb.Add(New Tuple(Of String, String)("WindowType", giudizio(windowstypes, False)))

        ' On a successful read, the list holds any history rows at the front, followed by exactly
        ' ten count rows.
        Return gb
    End Function

End Class
End Namespace

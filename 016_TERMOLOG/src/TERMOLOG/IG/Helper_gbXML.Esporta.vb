' Builds a gbXML document from the project, the building model and the solids in the 3D viewport,
' then serializes it to an XML file. A Campus is filled first with a Location, then one Building
' per entry of pEdificio.Edifici, holding an Area, the storeys, the heated spaces and the unheated
' spaces. Surfaces and obstacle shades from the viewport solids are appended to the Campus after
' the buildings. Materials, layers, constructions, window types and zones are then appended to the
' root Items. These parts are linked only by id strings ("id-", "layer-", "const-", zone and level
' GUIDs), so producers and consumers of each id must build it the same way. Runtime errors are
' skipped by On Error Resume Next.
Imports TERMOLOG.Archivi.ElementiGrafici

#Region "Intestazione"

Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Eyeshot.Translators
Imports devDept.Geometry
Imports devDept.Graphics
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports Bralerex.XCAD2D

#End Region

Namespace TERMOLOG.IG
Partial Public Class Helper_gbXML

    ''' <summary>
    ''' Writes nomefilexml. Progetto supplies location, zones and rooms, pEdificio supplies building
    ''' GUIDs and orientation, nomeDB is the archive read for stratigraphies and windows, and ig
    ''' gives access to the viewport entities and to the openings grouped by host structure. The
    ''' method shows a message box on success or failure, and opens Explorer on the file after a
    ''' successful write.
    ''' </summary>
    Public Shared Sub Esporta_gbXML(nomefilexml As String, Progetto As Archivi.clProgetto, pEdificio As Archivi.Edificio.Edificio, nomeDB As String, ig As IG)
        ' These four arrays are grown one slot at a time with ReDim Preserve while their elements
        ' are also appended to gbXML_Prov.Items.
        Dim Mat() As GB_XML.Material
        Dim Lay() As GB_XML.Layer
        Dim Const1() As GB_XML.Construction
        Dim WinType1() As GB_XML.WindowType

        ' From here on, any failing statement is skipped and execution resumes at the next one, so
        ' a failed lookup leaves the affected field at its default value and the export carries
        ' on.
        On Error Resume Next

        Dim gbXML_Prov As New GB_XML.gbXML

        ' These unit declarations apply document-wide: lengths are in metres, areas in m², volumes
        ' in m³ and temperatures in °C, unless an element sets its own unit, as Thickness does
        ' with millimetres.
        gbXML_Prov.lengthUnit = GB_XML.lengthUnitEnum.Meters
        gbXML_Prov.temperatureUnit = GB_XML.temperatureUnitEnum.C
        gbXML_Prov.volumeUnit = GB_XML.volumeUnitEnum.CubicMeters
        gbXML_Prov.areaUnit = GB_XML.areaUnitEnum.SquareMeters
        gbXML_Prov.SurfaceReferenceLocation = GB_XML.surfaceReferenceLocationEnum.InteriorSurface
        gbXML_Prov.useSIUnitsForResults = True
        gbXML_Prov.version = GB_XML.versionEnum.Item601

        ' gbXML_ProvConta holds the index of the last used slot of gbXML_Prov.Items. Slot 0 is
        ' reserved for the Campus, which is assigned once all buildings and surfaces are built;
        ' every later top-level element increments the counter first and then grows the array.
        Dim gbXML_ProvConta As Integer = 0
        ReDim gbXML_Prov.Items(0)

        Dim Campus As New GB_XML.Campus

        ' The Campus takes the GUID of the whole building model as its id.
        Campus.id = pEdificio.GUID

        ' Items and ItemsElementName are parallel choice arrays: the enum at index i tells the
        ' serializer which element Items(i) becomes, so both arrays must always be resized and
        ' filled together. NumeroChild is the last used index, and slot 0 holds the Location.
        Dim NumeroChild As Integer = 0
        ReDim Campus.Items(NumeroChild)
        ReDim Campus.ItemsElementName(NumeroChild)

        Dim Localita As New GB_XML.Location
        ' A coordinate of exactly 0 is treated as unknown. The Specified flag is then False and
        ' the value is not serialized, even though it is still assigned on the next line.
        Localita.LatitudeSpecified = (Progetto.istanzaComune.Latitudine_sessagesimale <> 0)
        Localita.Latitude = CDec(Progetto.istanzaComune.Latitudine_sessagesimale)
        Localita.LongitudeSpecified = (Progetto.istanzaComune.Longitudine_sessagesimale <> 0)
        Localita.Longitude = CDec(Progetto.istanzaComune.Longitudine_sessagesimale)
        Localita.ZipcodeOrPostalCode = Progetto.istanzaComune.CAP
        Localita.Name = Progetto.Comune
        Localita.Elevation = New GB_XML.Elevation
        Localita.Elevation.unit = GB_XML.lengthUnitEnum.Meters
        Localita.Elevation.unitSpecified = True
        ' The elevation is the municipality altitude, with the unit written explicitly as metres.
        Localita.Elevation.Value = CDec(Progetto.istanzaComune.Altezza)

        Localita.CADModelAzimuthSpecified = True
        ' The model azimuth is taken from the building's orientation angle.
        Localita.CADModelAzimuth = pEdificio.AngoloOrientamento


        ' Slot 0 of the Campus always receives the Location, so buildings start at index 1.
        Campus.Items(NumeroChild) = Localita
        Campus.ItemsElementName(NumeroChild) = GB_XML.ItemsChoiceType8.Location


        ' Maps each property unit GUID to the GUID of the building it belongs to. Its only use
        ' here is to let gbXML_contaLocaliEdificio size each Building's item arrays.
        Dim DictUnitàLocale As New Dictionary(Of String, String)
        For i = 0 To pEdificio.UnitàImmobiliari.Count - 1
            DictUnitàLocale.Add(pEdificio.UnitàImmobiliari(i).GUID, pEdificio.UnitàImmobiliari(i).GUID_Palazzo)
        Next

        ' Maps a room id to the GUID of its level. Rooms are keyed by their positive idLocale;
        ' unheated zones are keyed by their negated idZona. The heated-space loop below reads it
        ' to set buildingStoreyIdRef.
        Dim DictLivello As New Dictionary(Of Integer, String)
        ' Key "idZona|IdLivello" maps to the level GUID. There is one entry per unheated zone and
        ' per level on which that zone has a structure, and each entry later becomes its own
        ' Space.
        Dim DictLivelloELocaleNonNC As New Dictionary(Of String, String)


        ' One gbXML Building is created per sub-building. The storey and space loops inside read
        ' ClGlobal.edificio and Progetto rather than Edifici(i).
        For i = 0 To pEdificio.Edifici.Count - 1

            Dim bGBXML As New GB_XML.Building

            'Localita e Area
            ReDim bGBXML.Items(gbXML_contaLocaliEdificio(pEdificio.Edifici(i).GUID, Progetto, DictUnitàLocale) + 1)
            ' The arrays are presized from the room count plus one, but every later append uses
            ' ReDim Preserve to BuildingStoreyCount. The final length therefore follows that
            ' counter, not this estimate.
            ReDim bGBXML.ItemsElementName(gbXML_contaLocaliEdificio(pEdificio.Edifici(i).GUID, Progetto, DictUnitàLocale) + 1)

            Dim Area As New GB_XML.Area
            Area.unitSpecified = True
            Area.unit = GB_XML.areaUnitEnum.SquareMeters
            ' The building's floor area is written as 0 and is not accumulated later.
            Area.Value = 0

            ' BuildingStoreyCount is the last used index in bGBXML.Items. Index 0 holds the Area;
            ' storeys, heated spaces and unheated spaces follow in that order.
            Dim BuildingStoreyCount As Integer = 0
            bGBXML.id = pEdificio.Edifici(i).GUID
            bGBXML.buildingType = GB_XML.buildingTypeEnum.Unknown
            bGBXML.Items(BuildingStoreyCount) = Area
            bGBXML.ItemsElementName(BuildingStoreyCount) = GB_XML.ItemsChoiceType3.Area

            'livello
            For j = 0 To ClGlobal.edificio.Livelli.Count - 1

                'Estrazione lista entità strutture
                For q = 0 To ClGlobal.edificio.Livelli(j).Strutture.Count - 1

                    ' Room structures register their level under idLocale. Unheated-zone
                    ' structures register under -idZona only the first time, so a zone spanning
                    ' several levels keeps the first level met. Each zone-and-level pair also gets
                    ' its own key in DictLivelloELocaleNonNC.
                    If (ClGlobal.edificio.Livelli(j).Strutture(q).IsLocale()) Then
                        DictLivello.Add(ClGlobal.edificio.Livelli(j).Strutture(q).idLocale, ClGlobal.edificio.Livelli(j).GUID)
                    Else
                        If (ClGlobal.edificio.Livelli(j).Strutture(q).IsLocaleNon()) Then
                            If (Not DictLivello.ContainsKey(-ClGlobal.edificio.Livelli(j).Strutture(q).idZona)) Then
                                DictLivello.Add(-ClGlobal.edificio.Livelli(j).Strutture(q).idZona, ClGlobal.edificio.Livelli(j).GUID)

                            End If

                            ' If two structures of the same zone lie on the same level, this key
                            ' already exists. Add then raises, the statement is skipped, and the
                            ' first level GUID is kept.
                            DictLivelloELocaleNonNC.Add(CStr(ClGlobal.edificio.Livelli(j).Strutture(q).idZona) & "|" & CStr(ClGlobal.edificio.Livelli(j).Strutture(q).IdLivello), ClGlobal.edificio.Livelli(j).GUID)

                        End If
                    End If

                Next

                Dim Livello As New GB_XML.BuildingStorey

                Livello.id = ClGlobal.edificio.Livelli(j).GUID
                ' The storey has two items: the level name and a Level element holding the level
                ' height (Quota).
                ReDim Livello.Items(1)
                Livello.Items(0) = ClGlobal.edificio.Livelli(j).Nome
                Dim quotaLiv As New GB_XML.Level
                quotaLiv.Value = CDec(ClGlobal.edificio.Livelli(j).Quota)
                Livello.Items(1) = quotaLiv

                ' The array is grown by one before the storey is stored at the new last index, so
                ' Items and ItemsElementName stay aligned.
                BuildingStoreyCount = BuildingStoreyCount + 1
                ReDim Preserve bGBXML.Items(BuildingStoreyCount)
                ReDim Preserve bGBXML.ItemsElementName(BuildingStoreyCount)
                bGBXML.Items(BuildingStoreyCount) = Livello
                bGBXML.ItemsElementName(BuildingStoreyCount) = GB_XML.ItemsChoiceType3.BuildingStorey

            Next j

            'Locale
            For z = 1 To Progetto.IstanzaProprieta.gb_numZone
                ' Zones and their rooms are read from index 1 up to the stored counts. Each room
                ' becomes one Space appended to the building.
                For k = 1 To Progetto.IstanzaProprieta.gb_Zone(z).numLoc
                    BuildingStoreyCount = BuildingStoreyCount + 1

                    ReDim Preserve bGBXML.Items(BuildingStoreyCount)
                    ReDim Preserve bGBXML.ItemsElementName(BuildingStoreyCount)

                    Dim spaceGBXML As New GB_XML.Space
                    ' The space id is the room GUID, and zoneIdRef points to the Zone element
                    ' emitted near the end of the method under the same GUIDZona.
                    spaceGBXML.id = Progetto.IstanzaProprieta.gb_Zone(z).Locali_GUID(k)
                    spaceGBXML.zoneIdRef = Progetto.IstanzaProprieta.gb_Zone(z).GUIDZona

                    'level id
                    If (DictLivello.ContainsKey(Progetto.IstanzaProprieta.gb_Zone(z).idLocale(k))) Then
                        spaceGBXML.buildingStoreyIdRef = DictLivello(Progetto.IstanzaProprieta.gb_Zone(z).idLocale(k))
                    Else
                        spaceGBXML.buildingStoreyIdRef = ""
                    End If

                    spaceGBXML.conditionTypeSpecified = True
                    ' A zone flagged with RAFFassente is exported as Heated only; every other
                    ' heated zone is exported as HeatedAndCooled.
                    If (Progetto.IstanzaProprieta.gb_Zone(z).RAFFassente) Then
                        spaceGBXML.conditionType = GB_XML.conditionTypeEnum.Heated

                    Else
                        spaceGBXML.conditionType = GB_XML.conditionTypeEnum.HeatedAndCooled
                    End If


                    ' A heated space always has ten children in fixed order: name, area, volume,
                    ' people number, people heat gain, lighting load, equipment load, planar
                    ' geometry, shell geometry and space boundary.
                    ReDim spaceGBXML.Items(9)
                    ReDim spaceGBXML.ItemsElementName(9)

                    'Nome
                    spaceGBXML.Items(0) = Progetto.IstanzaProprieta.gb_Zone(z).Locali_Nomi(k)
                    spaceGBXML.ItemsElementName(0) = GB_XML.ItemsChoiceType2.Name

                    'area utile
                    Dim SnettoLocale As New GB_XML.Area
                    SnettoLocale.unitSpecified = True
                    SnettoLocale.unit = GB_XML.areaUnitEnum.SquareMeters
                    ' Net floor area and net volume come from the per-room arrays of the zone, at
                    ' the same index k as the room GUID and name.
                    SnettoLocale.Value = CDec(Progetto.IstanzaProprieta.gb_Zone(z).Locali_Sutile(k))
                    spaceGBXML.Items(1) = SnettoLocale
                    spaceGBXML.ItemsElementName(1) = GB_XML.ItemsChoiceType2.Area

                    'Volume netto
                    Dim VoltorLocale As New GB_XML.Volume
                    VoltorLocale.unitSpecified = True
                    VoltorLocale.unit = GB_XML.volumeUnitEnum.CubicMeters
                    VoltorLocale.Value = CDec(Progetto.IstanzaProprieta.gb_Zone(z).Locali_Vnetto(k))
                    spaceGBXML.Items(2) = VoltorLocale
                    spaceGBXML.ItemsElementName(2) = GB_XML.ItemsChoiceType2.Volume


                    ' Occupancy, heat gain per person, lighting load and equipment load are all
                    ' written as 0.
                    Dim NumeroPersonePresenti As New GB_XML.PeopleNumber
                    NumeroPersonePresenti.unit = GB_XML.peopleNumberUnitEnum.NumberOfPeople
                    NumeroPersonePresenti.Value = 0
                    spaceGBXML.Items(3) = NumeroPersonePresenti
                    spaceGBXML.ItemsElementName(3) = GB_XML.ItemsChoiceType2.PeopleNumber

                    Dim GuadagnoPersona As New GB_XML.PeopleHeatGain
                    GuadagnoPersona.unit = GB_XML.peopleHeatGainUnitEnum.WattPerPerson
                    GuadagnoPersona.Value = 0
                    spaceGBXML.Items(4) = GuadagnoPersona
                    spaceGBXML.ItemsElementName(4) = GB_XML.ItemsChoiceType2.PeopleHeatGain

                    Dim LightPowerPerArea As New GB_XML.LightPowerPerArea
                    LightPowerPerArea.unit = GB_XML.powerPerAreaUnitEnum.WattPerSquareMeter
                    LightPowerPerArea.Value = 0
                    spaceGBXML.Items(5) = LightPowerPerArea
                    spaceGBXML.ItemsElementName(5) = GB_XML.ItemsChoiceType2.LightPowerPerArea


                    Dim EquipPowerPerArea As New GB_XML.EquipPowerPerArea
                    EquipPowerPerArea.unit = GB_XML.powerPerAreaUnitEnum.WattPerSquareMeter
                    EquipPowerPerArea.Value = 0
                    spaceGBXML.Items(6) = EquipPowerPerArea
                    spaceGBXML.ItemsElementName(6) = GB_XML.ItemsChoiceType2.EquipPowerPerArea

                    ' This empty PlanarGeometry is exported when no viewport entity matches the
                    ' room.
                    Dim planarGeometry As New GB_XML.PlanarGeometry

                    ' Scans the viewport for the first room structure whose zone id and room id
                    ' both match this room. Its outline polygon is converted to gbXML points; Exit
                    ' For keeps only that first match.
                    For Each l In ig.Viewport1.Entities
                        If (IsNothing(l.EntityData)) Then
                            Continue For
                        End If
                        If (Not TypeOf l.EntityData Is ElementiGrafici.Struttura) Then
                            Continue For
                        End If
                        Dim s As ElementiGrafici.Struttura = l.EntityData
                        If (Not s.IsLocale()) Then
                            Continue For
                        End If
                        If (s.idZona = Progetto.IstanzaProprieta.gb_Zone(z).id AndAlso s.idLocale = Progetto.IstanzaProprieta.gb_Zone(z).idLocale(k)) Then
                            planarGeometry = gbXML_GeneraPlanarGeometry(s.Grafica.GetPoligono(0, 0, Nothing, False, False))
                            Exit For
                        End If
                    Next

                    spaceGBXML.Items(7) = planarGeometry
                    spaceGBXML.ItemsElementName(7) = GB_XML.ItemsChoiceType2.PlanarGeometry

                    Dim shellGeometryGBXML As New GB_XML.ShellGeometry
                    ' ShellGeometry and SpaceBoundary are added as new, unfilled objects.
                    spaceGBXML.Items(8) = shellGeometryGBXML
                    spaceGBXML.ItemsElementName(8) = GB_XML.ItemsChoiceType2.ShellGeometry

                    Dim spaceBoundaryGBXML As New GB_XML.SpaceBoundary
                    spaceGBXML.Items(9) = spaceBoundaryGBXML
                    spaceGBXML.ItemsElementName(9) = GB_XML.ItemsChoiceType2.SpaceBoundary

                    bGBXML.Items(BuildingStoreyCount) = spaceGBXML
                    bGBXML.ItemsElementName(BuildingStoreyCount) = GB_XML.ItemsChoiceType3.Space
                Next
            Next

            'Locale Non Climatizzato
            For z = 1 To Progetto.IstanzaProprieta.gb_numZoneNon
                ' The dictionary is walked once per unheated zone, keeping the entries whose key
                ' starts with that zone's id. For example, with gb_ZoneNon(z).id = 7, the keys
                ' "7|3" and "7|5" yield two spaces, one for level 3 and one for level 5.
                For Each item In DictLivelloELocaleNonNC
                    If (CDbl(item.Key.Split("|")(0)) <> Progetto.IstanzaProprieta.gb_ZoneNon(z).id) Then
                        Continue For
                    End If

                    BuildingStoreyCount = BuildingStoreyCount + 1

                    ReDim Preserve bGBXML.Items(BuildingStoreyCount)
                    ReDim Preserve bGBXML.ItemsElementName(BuildingStoreyCount)

                    Dim spaceGBXML As New GB_XML.Space

                    ' The id "GUIDZona|IdLivello" is rebuilt in the same form by the surface code
                    ' when it sets AdjacentSpaceId for an unheated neighbour. The two formats must
                    ' stay identical.
                    spaceGBXML.id = Progetto.IstanzaProprieta.gb_ZoneNon(z).GUIDZona & "|" & item.Key.Split("|")(1)
                    spaceGBXML.zoneIdRef = Progetto.IstanzaProprieta.gb_ZoneNon(z).GUIDZona
                    spaceGBXML.buildingStoreyIdRef = item.Value
                    spaceGBXML.conditionTypeSpecified = True
                    ' Spaces of unheated zones are always Unconditioned, and carry six items:
                    ' name, area, volume, planar geometry, shell geometry and space boundary. No
                    ' loads are included.
                    spaceGBXML.conditionType = GB_XML.conditionTypeEnum.Unconditioned

                    ReDim spaceGBXML.Items(5)
                    ReDim spaceGBXML.ItemsElementName(5)


                    'Nome
                    spaceGBXML.Items(0) = Progetto.IstanzaProprieta.gb_ZoneNon(z).Nome
                    spaceGBXML.ItemsElementName(0) = GB_XML.ItemsChoiceType2.Name

                    'area utile
                    Dim SnettoLocale As New GB_XML.Area
                    SnettoLocale.unitSpecified = True
                    SnettoLocale.unit = GB_XML.areaUnitEnum.SquareMeters
                    ' Area and volume are the values of the whole zone, so every level-space of
                    ' the same zone repeats them.
                    SnettoLocale.Value = Progetto.IstanzaProprieta.gb_ZoneNon(z).SUtile
                    spaceGBXML.Items(1) = SnettoLocale
                    spaceGBXML.ItemsElementName(1) = GB_XML.ItemsChoiceType2.Area

                    'Volume netto
                    Dim VoltorLocale As New GB_XML.Volume
                    VoltorLocale.unitSpecified = True
                    VoltorLocale.unit = GB_XML.volumeUnitEnum.CubicMeters
                    VoltorLocale.Value = Progetto.IstanzaProprieta.gb_ZoneNon(z).VNetto
                    spaceGBXML.Items(2) = VoltorLocale
                    spaceGBXML.ItemsElementName(2) = GB_XML.ItemsChoiceType2.Volume

                    Dim planarGeometry As New GB_XML.PlanarGeometry

                    For Each l In ig.Viewport1.Entities
                        If (IsNothing(l.EntityData)) Then
                            Continue For
                        End If
                        If (Not TypeOf l.EntityData Is ElementiGrafici.Struttura) Then
                            Continue For
                        End If
                        Dim s As ElementiGrafici.Struttura = l.EntityData
                        ' The match uses only the zone id, so every level-space of a zone receives
                        ' the outline of the first unheated-zone entity found for it.
                        If (s.IsZonaNon AndAlso s.idZona = Progetto.IstanzaProprieta.gb_ZoneNon(z).id) Then
                            planarGeometry = gbXML_GeneraPlanarGeometry(s.Grafica.GetPoligono(0, 0, Nothing, False, False))
                            Exit For
                        End If
                    Next

                    spaceGBXML.Items(3) = planarGeometry
                    spaceGBXML.ItemsElementName(3) = GB_XML.ItemsChoiceType2.PlanarGeometry

                    Dim shellGeometryGBXML As New GB_XML.ShellGeometry
                    spaceGBXML.Items(4) = shellGeometryGBXML
                    spaceGBXML.ItemsElementName(4) = GB_XML.ItemsChoiceType2.ShellGeometry

                    Dim spaceBoundaryGBXML As New GB_XML.SpaceBoundary
                    spaceGBXML.Items(5) = spaceBoundaryGBXML
                    spaceGBXML.ItemsElementName(5) = GB_XML.ItemsChoiceType2.SpaceBoundary


                    bGBXML.Items(BuildingStoreyCount) = spaceGBXML
                    bGBXML.ItemsElementName(BuildingStoreyCount) = GB_XML.ItemsChoiceType3.Space
                Next
            Next

            ' The finished building is appended to the Campus after the Location and after any
            ' buildings already added.
            NumeroChild = NumeroChild + 1

            ReDim Preserve Campus.Items(NumeroChild)
            ReDim Preserve Campus.ItemsElementName(NumeroChild)
            Campus.Items(NumeroChild) = bGBXML
            Campus.ItemsElementName(NumeroChild) = GB_XML.ItemsChoiceType8.Building
        Next

        ' Second pass over the viewport. Room and unheated-zone outlines are skipped, as are
        ' non-Struttura data and entities that are not Solid. Each remaining solid becomes a gbXML
        ' Surface, or several Shade surfaces for obstacles, appended to the Campus.
        For Each Entita In ig.Viewport1.Entities
            If (Not TypeOf Entita.EntityData Is ElementiGrafici.Struttura) Then
                Continue For
            End If
            If (DirectCast(Entita.EntityData, ElementiGrafici.Struttura).IsLocale) Then
                Continue For
            End If
            If (DirectCast(Entita.EntityData, ElementiGrafici.Struttura).IsZonaNon) Then
                Continue For
            End If
            'strutture
            If (Not TypeOf Entita Is devDept.Eyeshot.Entities.Solid) Then
                Continue For
            End If

            Dim s As ElementiGrafici.Struttura = Entita.EntityData
            Dim surface As New GB_XML.Surface
            surface.id = s.GUID
            ' Openings toward the outside or toward the ceiling, and obstacles, get an empty
            ' constructionIdRef. Every other structure looks its construction up in
            ' DizionarioStrutture.
            If (DirectCast(Entita.EntityData, ElementiGrafici.Struttura).Tipo <> ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Apertura_Verso_Esterno AndAlso DirectCast(Entita.EntityData, ElementiGrafici.Struttura).Tipo <> Struttura.E_TIPO_OGGETTO_DISPERSIONI.Apertura_Verso_Soffitto _
            AndAlso DirectCast(Entita.EntityData, ElementiGrafici.Struttura).Tipo <> ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Ostacolo) Then
                ' The structure type is derived from the lower-cased name of the database table
                ' the structure was taken from.
                Dim tipo As Archivi.clProprietaProgetto.E_TIPO_STRUTTURA = IG.Dispersioni_FromTabellaToTipo(s.TabellaDB.ToLower())
                ' Floor structures are loaded by idDb to read the name of their ground-contact
                ' floor stratigraphy. The construction is then found by a linear scan on Nome; the
                ' first match wins, and without a match constructionIdRef stays unset.
                If (tipo = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PAV_STRUT) Then
                    Dim p As New Archivi.Elementi.Pavimento(ClGlobal.prog, ClGlobal.folderTemp)
                    p.RetrieveFromId(CInt(s.idDb), Nothing)
                    For Count As Integer = 0 To ClGlobal.prog.IstanzaProprieta.DizionarioStrutture.Count - 1
                        If (ClGlobal.prog.IstanzaProprieta.DizionarioStrutture.Values(Count).Nome = p.PavimentoControterra) Then
                            ' The "const-" prefix is the same one used for the Construction ids
                            ' written from the stratigraphies further down.
                            surface.constructionIdRef = "const-" & ClGlobal.prog.IstanzaProprieta.DizionarioStrutture.Values(Count).GUIDStruttura
                            Exit For
                        End If
                    Next
                Else
                    ' The dictionary key is the integer structure type, "|", and the database id.
                    ' For example, a type value of 2 with idDb 15 looks up "2|15". A missing key
                    ' raises, so the statement is skipped and constructionIdRef stays unset.
                    surface.constructionIdRef = "const-" & ClGlobal.prog.IstanzaProprieta.DizionarioStrutture(CStr(CInt(tipo)) & "|" & CStr(s.idDb)).GUIDStruttura
                End If

            Else
                surface.constructionIdRef = ""
            End If

            Dim isRoof As Boolean = False
            Dim isExtSurface As Boolean = False

            ' Maps the structure type to a gbXML surface type. Walls are exterior only when they
            ' lose heat toward the outside. Both opening types become Shade, and set the isRoof or
            ' isExtSurface flag passed to the point and geometry helpers. Obstacles are written
            ' here and then skipped; all other types produce no surface.
            Select Case s.Tipo
                Case ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Parete

                    If (s.DisperdeVersoEsterno) Then
                        surface.surfaceType = GB_XML.surfaceTypeEnum.ExteriorWall
                    Else
                        surface.surfaceType = GB_XML.surfaceTypeEnum.InteriorWall
                    End If

                Case ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Pavimento
                    surface.surfaceType = GB_XML.surfaceTypeEnum.InteriorFloor

                Case ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Soffitto
                    surface.surfaceType = GB_XML.surfaceTypeEnum.Ceiling

                Case ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Tetto
                    surface.surfaceType = GB_XML.surfaceTypeEnum.Roof

                Case ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Pavimento_Controterra
                    surface.surfaceType = GB_XML.surfaceTypeEnum.SlabOnGrade

                Case ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Apertura_Verso_Soffitto
                    isRoof = True
                    surface.surfaceType = GB_XML.surfaceTypeEnum.Shade

                Case ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Apertura_Verso_Esterno
                    isExtSurface = True
                    surface.surfaceType = GB_XML.surfaceTypeEnum.Shade

                Case ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Ostacolo

                    ' Each point list from the obstacle solid becomes its own Shade surface, and
                    ' empty lists are skipped. All the surfaces share the structure GUID as id,
                    ' use the first point of their list for the rectangular geometry, and have an
                    ' empty adjacent space.
                    For Each PuntiOstacolo In gbXML_generaPuntiOstacolo(Entita)
                        If (PuntiOstacolo.Count = 0) Then
                            Continue For
                        End If
                        Dim OstacoloGBXML As New GB_XML.Surface
                        OstacoloGBXML.id = s.GUID
                        OstacoloGBXML.constructionIdRef = ""
                        OstacoloGBXML.surfaceType = GB_XML.surfaceTypeEnum.Shade
                        ReDim OstacoloGBXML.Items(5)
                        ReDim OstacoloGBXML.ItemsElementName(5)
                        Dim adjacentSpaceIdGBXML As New GB_XML.AdjacentSpaceId
                        adjacentSpaceIdGBXML.spaceIdRef = ""
                        OstacoloGBXML.Items(0) = adjacentSpaceIdGBXML
                        OstacoloGBXML.ItemsElementName(0) = GB_XML.ItemsChoiceType6.AdjacentSpaceId

                        OstacoloGBXML.Items(1) = s.Nome
                        OstacoloGBXML.ItemsElementName(1) = GB_XML.ItemsChoiceType6.Description

                        OstacoloGBXML.Items(2) = ""
                        OstacoloGBXML.ItemsElementName(2) = GB_XML.ItemsChoiceType6.FamilyName

                        OstacoloGBXML.Items(3) = s.Codice
                        OstacoloGBXML.ItemsElementName(3) = GB_XML.ItemsChoiceType6.Name

                        OstacoloGBXML.Items(4) = gbXML_GeneraRectangularGeometry(s, PuntiOstacolo(0), False, False, False)
                        OstacoloGBXML.ItemsElementName(4) = GB_XML.ItemsChoiceType6.RectangularGeometry

                        OstacoloGBXML.Items(5) = gbXML_GeneraPlanarGeometry(PuntiOstacolo)
                        OstacoloGBXML.ItemsElementName(5) = GB_XML.ItemsChoiceType6.PlanarGeometry

                        NumeroChild = NumeroChild + 1

                        ReDim Preserve Campus.Items(NumeroChild)
                        ReDim Preserve Campus.ItemsElementName(NumeroChild)
                        Campus.Items(NumeroChild) = OstacoloGBXML
                        Campus.ItemsElementName(NumeroChild) = GB_XML.ItemsChoiceType8.Surface

                    Next
                    ' The obstacle surfaces are already on the Campus, so the shared
                    ' surface-building code below must not run for this entity.
                    Continue For
                Case ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Tetto_Abburrata
                    Continue For

                Case Else
                    Continue For
            End Select

            ' A surface has one adjacent space, or two when it separates two rooms. The array is
            ' resized to two below only in that case.
            Dim AdjacentSpaceIDS(0) As GB_XML.AdjacentSpaceId
            Dim AdjacentSpaceIDGBXML2 As New GB_XML.AdjacentSpaceId

            'locale non climatizzato
            If (CStr(s.GUIDLocale).Contains(";") AndAlso CStr(s.GUIDLocale).Split(";")(1).Trim <> "") Then
                ReDim AdjacentSpaceIDS(1)
                AdjacentSpaceIDGBXML2.spaceIdRef = CStr(s.GUIDLocale).Split(";")(0)

                Dim AdjacentSpaceIDGBXML1 As New GB_XML.AdjacentSpaceId

                ' A non-zero IDZNR means the neighbour is an unheated zone. Its sign is dropped to
                ' find the zone, and slot 1 is replaced by the "GUIDZona|IdLivello" id of the
                ' unheated level-space; slot 0 then has no spaceIdRef set. This loop scans
                ' gb_ZoneNon from index 0.
                If (s.IDZNR <> 0) Then
                    For z = 0 To Progetto.IstanzaProprieta.gb_ZoneNon.Count - 1
                        If (Progetto.IstanzaProprieta.gb_ZoneNon(z).id = Math.Abs(s.IDZNR)) Then
                            AdjacentSpaceIDGBXML2.spaceIdRef = Progetto.IstanzaProprieta.gb_ZoneNon(z).GUIDZona & "|" & s.IdLivello
                            Exit For
                        End If
                    Next
                Else

                    'riscaldato
                    AdjacentSpaceIDGBXML1.spaceIdRef = CStr(s.GUIDLocale).Split(";")(1)
                End If

                AdjacentSpaceIDS(0) = AdjacentSpaceIDGBXML1
                AdjacentSpaceIDS(1) = AdjacentSpaceIDGBXML2

            Else

                If (s.IDZNR <> 0) Then
                    For z = 0 To Progetto.IstanzaProprieta.gb_ZoneNon.Count - 1
                        If (Progetto.IstanzaProprieta.gb_ZoneNon(z).id = Math.Abs(s.IDZNR)) Then
                            AdjacentSpaceIDGBXML2.spaceIdRef = Progetto.IstanzaProprieta.gb_ZoneNon(z).GUIDZona & "|" & s.IdLivello
                            Exit For
                        End If
                    Next
                Else
                    'riscaldato
                    AdjacentSpaceIDGBXML2.spaceIdRef = CStr(s.GUIDLocale).Replace(";", "")
                End If

                AdjacentSpaceIDS(0) = AdjacentSpaceIDGBXML2

            End If

            ' The items are n adjacent spaces followed by description, family name, name,
            ' rectangular geometry and planar geometry, which is n + 5 items with last index n +
            ' 4. For n = 2 they sit at indexes 0 to 6, with PlanarGeometry at 6.
            ReDim surface.Items(4 + AdjacentSpaceIDS.Count)
            ReDim surface.ItemsElementName(4 + AdjacentSpaceIDS.Count)

            ' EndAdjacentSpace is n − 1, so the five fixed items sit right after the last adjacent
            ' space. n is at most 2 here, which fits a Byte.
            Dim EndAdjacentSpace As Byte = AdjacentSpaceIDS.Count - 1

            For j = 0 To EndAdjacentSpace
                surface.Items(j) = AdjacentSpaceIDS(j)
                surface.ItemsElementName(j) = GB_XML.ItemsChoiceType6.AdjacentSpaceId
            Next

            surface.Items(EndAdjacentSpace + 1) = s.Nome
            surface.ItemsElementName(EndAdjacentSpace + 1) = GB_XML.ItemsChoiceType6.Description
            surface.Items(EndAdjacentSpace + 2) = ""
            surface.ItemsElementName(EndAdjacentSpace + 2) = GB_XML.ItemsChoiceType6.FamilyName
            surface.Items(EndAdjacentSpace + 3) = s.Codice
            surface.ItemsElementName(EndAdjacentSpace + 3) = GB_XML.ItemsChoiceType6.Name

            ' The isRoof and isExtSurface flags change how the helper extracts the face points.
            ' The first point of the list anchors the rectangular geometry.
            Dim ListaPunti As List(Of Point3D) = gbXML_generaPunti(Entita, ig, isRoof, isExtSurface)

            surface.Items(EndAdjacentSpace + 4) = gbXML_GeneraRectangularGeometry(s, ListaPunti(0), False, isRoof, isExtSurface)
            surface.ItemsElementName(EndAdjacentSpace + 4) = GB_XML.ItemsChoiceType6.RectangularGeometry

            surface.Items(EndAdjacentSpace + 5) = gbXML_GeneraPlanarGeometry(ListaPunti)
            surface.ItemsElementName(EndAdjacentSpace + 5) = GB_XML.ItemsChoiceType6.PlanarGeometry

            ' EndArray is the last filled index, and contaOpening starts at 1, so the first
            ' opening lands at EndArray + 1 and each further one extends the array by one slot.
            Dim EndArray As Byte = surface.Items.Length - 1
            Dim contaOpening As Integer = 1

            ' apertureGBXML groups openings by the GUID of their host structure. Hosts without an
            ' entry get no Opening elements.
            If (ig.apertureGBXML.ContainsKey(DirectCast(Entita.EntityData, ElementiGrafici.Struttura).GUID)) Then
                For Each Apertura In ig.apertureGBXML(DirectCast(Entita.EntityData, ElementiGrafici.Struttura).GUID)

                    'punti finestra
                    Dim ListaPuntiFin As New List(Of Point3D)
                    ListaPuntiFin = gbXML_generaPuntiApertura(Entita, Apertura)

                    ReDim Preserve surface.Items(EndArray + contaOpening)
                    ReDim Preserve surface.ItemsElementName(EndArray + contaOpening)

                    Dim tipo As Archivi.clProprietaProgetto.E_TIPO_STRUTTURA

                    ' Doors map to PORT; any other opening type is exported as a window.
                    Select Case DirectCast(DirectCast(Apertura, Entities.Entity).EntityData, Struttura).Tipo
                        Case ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Porta
                            tipo = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PORT
                        Case Else
                            tipo = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA
                    End Select

                    ' The construction key follows the "type|idDb" format of DizionarioStrutture,
                    ' using the opening's own database id. A missing key raises, and the statement
                    ' is skipped.
                    Dim idTipo As Object = "const-" & ClGlobal.prog.IstanzaProprieta.DizionarioStrutture(CStr(CInt(tipo)) & "|" & DirectCast(Apertura, DevDept.Eyeshot.Entities.Entity).EntityData.idDb.ToString()).GUIDStruttura

                    ' The helper receives the opening points, the construction reference, the
                    ' opening structure, whether it is a window, the opening's U value, and
                    ' whether the host surface is a roof.
                    surface.Items(EndArray + contaOpening) = gbXML_GeneraAperture(ListaPuntiFin, idTipo, DirectCast(DirectCast(Apertura, Entities.Entity).EntityData, ElementiGrafici.Struttura), tipo = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, DirectCast(Apertura, DevDept.Eyeshot.Entities.Entity).EntityData.U, (DirectCast(Entita.EntityData, ElementiGrafici.Struttura).Tipo = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Tetto))
                    surface.ItemsElementName(EndArray + contaOpening) = GB_XML.ItemsChoiceType6.Opening
                    contaOpening = contaOpening + 1
                Next
            End If

            ' Surfaces are appended to the Campus after all buildings, in viewport order.
            NumeroChild = NumeroChild + 1

            ReDim Preserve Campus.Items(NumeroChild)
            ReDim Preserve Campus.ItemsElementName(NumeroChild)
            Campus.Items(NumeroChild) = surface
            Campus.ItemsElementName(NumeroChild) = GB_XML.ItemsChoiceType8.Surface
        Next

        ' The finished Campus fills slot 0 of the root, which was reserved for it at the start.
        gbXML_Prov.Items(0) = Campus

        ' Materiali ********************************************************
        Dim contaMAT As Integer = 0
        Dim ListaStratigrafie As New Elementi.clCollezioneOpache

        ' Opaque stratigraphies are read from the archive file nomeDB. The material, layer and
        ' construction sections below all iterate this same list.
        ListaStratigrafie.RetrieveFromDB(nomeDB, Progetto, False, False)

        For nOpa = 0 To ListaStratigrafie.Count - 1
            For nMate As Integer = 0 To ListaStratigrafie(nOpa).Materiali.Count - 1

                ' One Material is written per layer of each stratigraphy, with no merging, so the
                ' same material used in two stratigraphies appears twice. Its id "id-<stratigraphy
                ' GUID>-<index in Materiali>" is rebuilt by the Layer loop, so both loops must
                ' walk the list in the same order.
                ReDim Preserve Mat(contaMAT)
                Mat(contaMAT) = New GB_XML.Material
                Mat(contaMAT).DOELibIdRef = ""
                Mat(contaMAT).id = "id-" & ListaStratigrafie(nOpa).GUID & "-" & nMate.ToString
                ReDim Mat(contaMAT).Items(8)
                ReDim Mat(contaMAT).ItemsElementName(8)

                ' r value
                Dim GBXMLRV As New GB_XML.Rvalue
                GBXMLRV.unit = GB_XML.resistanceUnitEnum.SquareMeterKPerW
                ' The R value is the thickness in metres divided by Lambda; Spessore is in
                ' millimetres, as declared for Thickness below.
                GBXMLRV.Value = (ListaStratigrafie(nOpa).Materiali(nMate).Spessore / 1000) / ListaStratigrafie(nOpa).Materiali(nMate).Lambda
                ' Example: a 200 mm layer with Lambda 0.5 gives 0.2 / 0.5 = 0.4 m²K/W.
                Mat(contaMAT).Items(0) = GBXMLRV
                Mat(contaMAT).ItemsElementName(0) = GB_XML.ItemsChoiceType12.Rvalue

                'specific heat 
                Dim GBXMLspecificHeat As New GB_XML.SpecificHeat
                GBXMLspecificHeat.unit = GB_XML.specificHeatUnitEnum.JPerKgK
                ' Capacita is multiplied by 1000 to express J/(kg·K); a value of 0.84 becomes 840.
                GBXMLspecificHeat.Value = ListaStratigrafie(nOpa).Materiali(nMate).Capacita * 1000
                Mat(contaMAT).Items(1) = GBXMLspecificHeat
                Mat(contaMAT).ItemsElementName(1) = GB_XML.ItemsChoiceType12.SpecificHeat

                'Thickness()
                Dim GBXMLThick As New GB_XML.Thickness
                GBXMLThick.unitSpecified = True
                GBXMLThick.unit = GB_XML.lengthUnitEnum.Millimeters
                ' The thickness is written unchanged in millimetres, as declared by the unit on
                ' this element.
                GBXMLThick.Value = ListaStratigrafie(nOpa).Materiali(nMate).Spessore
                Mat(contaMAT).Items(2) = GBXMLThick
                Mat(contaMAT).ItemsElementName(2) = GB_XML.ItemsChoiceType12.Thickness

                'lamba
                Dim GBXMLlamba As New GB_XML.Conductivity
                GBXMLlamba.unit = GB_XML.conductivityUnitEnum.WPerMeterK
                GBXMLlamba.Value = ListaStratigrafie(nOpa).Materiali(nMate).Lambda
                Mat(contaMAT).Items(3) = GBXMLlamba
                Mat(contaMAT).ItemsElementName(3) = GB_XML.ItemsChoiceType12.Conductivity

                'delta
                Dim GBXMLdelta As New GB_XML.Permeance
                GBXMLdelta.unit = GB_XML.permUnitEnum.PermSI
                GBXMLdelta.Value = ListaStratigrafie(nOpa).Materiali(nMate).DeltaA
                Mat(contaMAT).Items(4) = GBXMLdelta
                Mat(contaMAT).ItemsElementName(4) = GB_XML.ItemsChoiceType12.Permeance

                'ro
                Dim GBXMLro As New GB_XML.Density
                GBXMLro.unit = GB_XML.densityUnitEnum.KgPerCubicM
                GBXMLro.Value = ListaStratigrafie(nOpa).Materiali(nMate).Ro
                Mat(contaMAT).Items(5) = GBXMLro
                Mat(contaMAT).ItemsElementName(5) = GB_XML.ItemsChoiceType12.Density

                'riciclabilità
                Dim GBXMLRiciclabilita As New GB_XML.RecycledContent
                GBXMLRiciclabilita.unit = GB_XML.unitlessUnitEnum.Percent
                GBXMLRiciclabilita.Value = ListaStratigrafie(nOpa).Materiali(nMate).IndiceRiciclabilità
                Mat(contaMAT).Items(6) = GBXMLRiciclabilita
                Mat(contaMAT).ItemsElementName(6) = GB_XML.ItemsChoiceType12.RecycledContent

                ' nome materiale
                Mat(contaMAT).Items(7) = ListaStratigrafie(nOpa).Materiali(nMate).Nome
                Mat(contaMAT).ItemsElementName(7) = GB_XML.ItemsChoiceType12.Name

                ' descritpion materiale
                Mat(contaMAT).Items(8) = ""
                Mat(contaMAT).ItemsElementName(8) = GB_XML.ItemsChoiceType12.Description

                ' Materials are appended directly to the root, right after the Campus.
                gbXML_ProvConta = gbXML_ProvConta + 1

                ReDim Preserve gbXML_Prov.Items(gbXML_ProvConta)
                gbXML_Prov.Items(gbXML_ProvConta) = Mat(contaMAT)

                contaMAT = contaMAT + 1

            Next

        Next

        ' contaMAT is reset to index the Lay array. It keeps counting through the precalculated
        ' loop, so the precalculated layers follow the stratigraphy layers in the same array.
        contaMAT = 0

        For nOpa0 = 0 To ListaStratigrafie.Count - 1
            For nMate0 As Integer = 0 To ListaStratigrafie(nOpa0).Materiali.Count - 1

                ReDim Preserve Lay(contaMAT)
                Lay(contaMAT) = New GB_XML.Layer
                Lay(contaMAT).DOELibIdRef = ""
                ' The layer id combines the stratigraphy GUID with the material GUID. The
                ' Construction loop rebuilds exactly this string for its LayerId references.
                Lay(contaMAT).id = "layer-" & ListaStratigrafie(nOpa0).GUID & "-" & ListaStratigrafie(nOpa0).Materiali(nMate0).GUID
                ReDim Lay(contaMAT).Items(0)
                ReDim Lay(contaMAT).ItemsElementName(0)

                'Layer
                Dim GBXMLlayerMat As New GB_XML.MaterialId
                ' Points to the Material built above for the same stratigraphy and position, using
                ' the identical "id-<GUID>-<index>" formula.
                GBXMLlayerMat.materialIdRef = "id-" & ListaStratigrafie(nOpa0).GUID & "-" & nMate0.ToString
                Lay(contaMAT).Items(0) = GBXMLlayerMat
                Lay(contaMAT).ItemsElementName(0) = GB_XML.ItemsChoiceType11.MaterialId

                gbXML_ProvConta = gbXML_ProvConta + 1

                ReDim Preserve gbXML_Prov.Items(gbXML_ProvConta)
                gbXML_Prov.Items(gbXML_ProvConta) = Lay(contaMAT)

                contaMAT = contaMAT + 1

            Next

        Next

        Dim ListaStratigraiePrecalcolatadb As New Elementi.clCollezionePrecalcolate

        ' Precalculated stratigraphies are read from the same archive, ordered by name. Each one
        ' becomes a single layer and a single construction.
        ListaStratigraiePrecalcolatadb.RetrieveFromDB(nomeDB, Progetto, IO.Path.GetFullPath(nomeDB), Elementi.clCollezionePrecalcolate.E_ORDINA_PRECAL.Nome, "", False, False)

        For nPrecal = 0 To ListaStratigraiePrecalcolatadb.Count - 1

            ReDim Preserve Lay(contaMAT)
            Lay(contaMAT) = New GB_XML.Layer
            Lay(contaMAT).DOELibIdRef = ""
            ' The "layerprec-" and "idprec-" prefixes keep these ids apart from those of the
            ' layered stratigraphies.
            Lay(contaMAT).id = "layerprec-" & ListaStratigraiePrecalcolatadb(nPrecal).GUID
            ReDim Lay(contaMAT).Items(0)
            ReDim Lay(contaMAT).ItemsElementName(0)

            'Layer
            Dim GBXMLlayerMat As New GB_XML.MaterialId
            GBXMLlayerMat.materialIdRef = "idprec-" & ListaStratigraiePrecalcolatadb(nPrecal).GUID
            Lay(contaMAT).Items(0) = GBXMLlayerMat
            Lay(contaMAT).ItemsElementName(0) = GB_XML.ItemsChoiceType11.MaterialId

            gbXML_ProvConta = gbXML_ProvConta + 1

            ReDim Preserve gbXML_Prov.Items(gbXML_ProvConta)
            gbXML_Prov.Items(gbXML_ProvConta) = Lay(contaMAT)

            contaMAT = contaMAT + 1
        Next


        'Costruzioni *******************************************************
        contaMAT = 0
        ' contaMAT is reused to index Const1 across both construction loops.
        For nOpa = 0 To ListaStratigrafie.Count - 1

            ReDim Preserve Const1(contaMAT)
            Const1(contaMAT) = New GB_XML.Construction
            Const1(contaMAT).DOELibIdRef = ""
            ' "const-" plus the stratigraphy GUID is the form surfaces use in constructionIdRef,
            ' through DizionarioStrutture.
            Const1(contaMAT).id = "const-" & ListaStratigrafie(nOpa).GUID
            Const1(contaMAT).programId = ""
            ' Three fixed items (U value, name, description) come first, followed by one LayerId
            ' per material, so the size is 3 + layer count.
            ReDim Const1(contaMAT).Items(2 + ListaStratigrafie(nOpa).Materiali.Count)
            ReDim Const1(contaMAT).ItemsElementName(2 + ListaStratigrafie(nOpa).Materiali.Count)

            'U-value
            Dim GBXMLU As New GB_XML.Uvalue
            GBXMLU.unit = GB_XML.uValueUnitEnum.WPerSquareMeterK
            GBXMLU.Value = ListaStratigrafie(nOpa).U
            Const1(contaMAT).Items(0) = GBXMLU
            Const1(contaMAT).ItemsElementName(0) = GB_XML.ItemsChoiceType10.Uvalue

            ' nome costruzione
            Const1(contaMAT).Items(1) = ListaStratigrafie(nOpa).Nome
            Const1(contaMAT).ItemsElementName(1) = GB_XML.ItemsChoiceType10.Name

            ' description
            Const1(contaMAT).Items(2) = ListaStratigrafie(nOpa).Note
            Const1(contaMAT).ItemsElementName(2) = GB_XML.ItemsChoiceType10.Description

            Dim pos As Integer = 0
            ' Layers are referenced in reverse order of Materiali. With three materials, slots 3,
            ' 4 and 5 receive materials 2, 1 and 0.
            For z = ListaStratigrafie(nOpa).Materiali.Count - 1 To 0 Step -1
                Dim layerId As New GB_XML.LayerId

                layerId.layerIdRef = "layer-" & ListaStratigrafie(nOpa).GUID & "-" & ListaStratigrafie(nOpa).Materiali(z).GUID

                Const1(contaMAT).Items(3 + pos) = layerId
                Const1(contaMAT).ItemsElementName(3 + pos) = GB_XML.ItemsChoiceType10.LayerId
                pos = pos + 1
            Next

            gbXML_ProvConta = gbXML_ProvConta + 1

            ReDim Preserve gbXML_Prov.Items(gbXML_ProvConta)
            gbXML_Prov.Items(gbXML_ProvConta) = Const1(contaMAT)

            contaMAT = contaMAT + 1

        Next

        For nOpa0 = 0 To ListaStratigraiePrecalcolatadb.Count - 1

            ReDim Preserve Const1(contaMAT)
            Const1(contaMAT) = New GB_XML.Construction
            Const1(contaMAT).DOELibIdRef = ""
            Const1(contaMAT).id = "constprec-" & ListaStratigraiePrecalcolatadb(nOpa0).GUID
            Const1(contaMAT).programId = ""
            ' A precalculated construction has the three fixed items plus exactly one layer
            ' reference.
            ReDim Const1(contaMAT).Items(2 + 1)
            ReDim Const1(contaMAT).ItemsElementName(2 + 1)

            'U-value
            Dim GBXMLU As New GB_XML.Uvalue
            GBXMLU.unit = GB_XML.uValueUnitEnum.WPerSquareMeterK
            GBXMLU.Value = ListaStratigraiePrecalcolatadb(nOpa0).U
            Const1(contaMAT).Items(0) = GBXMLU
            Const1(contaMAT).ItemsElementName(0) = GB_XML.ItemsChoiceType10.Uvalue

            ' nome costruzione
            Const1(contaMAT).Items(1) = ListaStratigraiePrecalcolatadb(nOpa0).Nome
            Const1(contaMAT).ItemsElementName(1) = GB_XML.ItemsChoiceType10.Name

            ' description
            Const1(contaMAT).Items(2) = ListaStratigraiePrecalcolatadb(nOpa0).Note
            Const1(contaMAT).ItemsElementName(2) = GB_XML.ItemsChoiceType10.Description

            Dim layerId As New GB_XML.LayerId
            layerId.layerIdRef = "layerprec-" & ListaStratigraiePrecalcolatadb(nOpa0).GUID

            ' References the single "layerprec-" layer created for this same precalculated
            ' stratigraphy.
            Const1(contaMAT).Items(3) = layerId
            Const1(contaMAT).ItemsElementName(3) = GB_XML.ItemsChoiceType10.LayerId

            gbXML_ProvConta = gbXML_ProvConta + 1

            ReDim Preserve gbXML_Prov.Items(gbXML_ProvConta)
            gbXML_Prov.Items(gbXML_ProvConta) = Const1(contaMAT)

            contaMAT = contaMAT + 1

        Next


        contaMAT = 0
        ' The window archive is opened on the full path of nomeDB and read ordered by name.
        Dim BuildProps As New Elementi.clCollezioneFinestre(IO.Path.GetFullPath(nomeDB))
        BuildProps.RetrieveFromDB(nomeDB, Progetto, Elementi.clCollezioneFinestre.E_ORDINA.Nome, "", False, False)

        For nOpa = 0 To BuildProps.Count - 1
            ReDim Preserve WinType1(contaMAT)
            WinType1(contaMAT) = New GB_XML.WindowType
            WinType1(contaMAT).DOELibIdRef = ""
            ' Window types share the "const-" prefix with constructions. Their suffix is the
            ' window GUID from the archive.
            WinType1(contaMAT).id = "const-" & BuildProps(nOpa).GUID
            WinType1(contaMAT).programId = ""
            ' Each window type carries three items: U value, name and description.
            ReDim WinType1(contaMAT).Items(2)
            ReDim WinType1(contaMAT).ItemsElementName(2)

            'U-value
            Dim GBXMLU As New GB_XML.Uvalue
            GBXMLU.unit = GB_XML.uValueUnitEnum.WPerSquareMeterK
            GBXMLU.Value = BuildProps(nOpa).U
            WinType1(contaMAT).Items(0) = GBXMLU
            WinType1(contaMAT).ItemsElementName(0) = GB_XML.ItemsChoiceType17.Uvalue

            ' nome costruzione
            WinType1(contaMAT).Items(1) = BuildProps(nOpa).Nome
            WinType1(contaMAT).ItemsElementName(1) = GB_XML.ItemsChoiceType17.Name

            ' description
            WinType1(contaMAT).Items(2) = BuildProps(nOpa).Note
            WinType1(contaMAT).ItemsElementName(2) = GB_XML.ItemsChoiceType17.Description

            Dim FrameGBXML As New GB_XML.Frame
            FrameGBXML.id = ""
            gbXML_ProvConta = gbXML_ProvConta + 1

            ReDim Preserve gbXML_Prov.Items(gbXML_ProvConta)
            gbXML_Prov.Items(gbXML_ProvConta) = WinType1(contaMAT)

            contaMAT = contaMAT + 1

        Next

        ' Zone elements are written for the heated zones and then for the unheated zones, read
        ' from index 1 like the space loops.
        For z = 1 To Progetto.IstanzaProprieta.gb_numZone
            ' A zone carries only its name, and its id is the GUIDZona that spaces reference in
            ' zoneIdRef.
            Dim ZoneGBXML As New GB_XML.Zone
            ZoneGBXML.id = Progetto.IstanzaProprieta.gb_Zone(z).GUIDZona

            ReDim ZoneGBXML.ItemsElementName(0)
            ReDim ZoneGBXML.Items(0)
            ZoneGBXML.ItemsElementName(0) = GB_XML.ItemsChoiceType22.Name
            ZoneGBXML.Items(0) = Progetto.IstanzaProprieta.gb_Zone(z).Nome

            gbXML_ProvConta = gbXML_ProvConta + 1

            ReDim Preserve gbXML_Prov.Items(gbXML_ProvConta)
            gbXML_Prov.Items(gbXML_ProvConta) = ZoneGBXML
        Next

        For z = 1 To Progetto.IstanzaProprieta.gb_numZoneNon
            Dim ZoneNonGBXML As New GB_XML.Zone
            ' Unheated zones use the same GUIDZona that prefixes the ids of their level-spaces.
            ZoneNonGBXML.id = Progetto.IstanzaProprieta.gb_ZoneNon(z).GUIDZona

            ReDim ZoneNonGBXML.ItemsElementName(0)
            ReDim ZoneNonGBXML.Items(0)
            ZoneNonGBXML.ItemsElementName(0) = GB_XML.ItemsChoiceType22.Name
            ZoneNonGBXML.Items(0) = Progetto.IstanzaProprieta.gb_ZoneNon(z).Nome

            gbXML_ProvConta = gbXML_ProvConta + 1

            ReDim Preserve gbXML_Prov.Items(gbXML_ProvConta)
            gbXML_Prov.Items(gbXML_ProvConta) = ZoneNonGBXML
        Next


        ' Clears any error left from the build phase, so the check after serialization only
        ' reports failures from deleting the old file, opening the stream or serializing.
        Err.Clear()
        If (IO.File.Exists(nomefilexml)) Then
            ' Any existing file is removed first. FileMode.Create below would also truncate it.
            IO.File.Delete(nomefilexml)
        End If
        Dim fs As IO.FileStream


        ' XmlSerializer writes the whole object graph. For each choice array it uses the
        ' ItemsElementName entries to pick element names, which is why every Items slot was paired
        ' with a name.
        Dim serializer As New Xml.Serialization.XmlSerializer(GetType(GB_XML.gbXML))

        fs = New IO.FileStream(nomefilexml, IO.FileMode.Create)
        serializer.Serialize(fs, gbXML_Prov)
        fs.Close()

        ' On any error in the write phase, the error description is shown and the method returns
        ' without the success message or Explorer.
        If (Err.Number <> 0) Then
            MsgBox(Err.Description, MsgBoxStyle.Critical, My.Resources.Resources.Attenzione)
            Exit Sub
        End If


        MsgBox(My.Resources.Resources.Esportazione_effettuata, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
        ' The /select switch makes Explorer open the containing folder with the exported file
        ' highlighted.
        System.Diagnostics.Process.Start("Explorer.exe", String.Format("/select,{0}", nomefilexml))

        Exit Sub

    End Sub
End Class
End Namespace

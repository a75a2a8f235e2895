' The gbXML schema's value lists that the importer and the schema classes name and no part holds:
' the members read, the choice lists with one member per element of their Items; the lists a file carries in
' attributes (units, versions, surface reference, surface, opening, building and space types) also hold the
' schema's other values, so that XmlSerializer reads such a file.
Imports System.Xml.Serialization

Namespace TERMOLOG.IG.GB_XML

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute(IncludeInSchema:=False, [Namespace]:="http://www.gbxml.org/schema")>  _
Public Enum ItemsChoiceType29
    Age
    CADObjectId
    Capacity
    Control
    Cost
    DeltaP
    DeltaT
    Description
    Efficiency
    Energy
    GeneralGeometry
    HydronicLoopId
    Life
    Manufacturer
    MinFlow
    Model
    Name
    OperationSchedule
    Performance
    Power
    RatedFlow
    Reference
    RefrigerantType
    ResetTemperature
    ShellGeometry
    Temp
    Weight
End Enum

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute(IncludeInSchema:=False, [Namespace]:="http://www.gbxml.org/schema")>  _
Public Enum ItemsChoiceType3
    Area
    AverageNumberOfFloors
    BuildingStorey
    Description
    InfiltrationFlow
    IntEquipId
    Lighting
    MeterId
    Name
    PeakDomesticHotWaterFlow
    ShellGeometry
    Space
    SpaceBoundary
    StreetAddress
End Enum

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute(IncludeInSchema:=False, [Namespace]:="http://www.gbxml.org/schema")>  _
Public Enum ItemsChoiceType31
    Age
    CADObjectId
    Cost
    CyclesPerWeek
    Description
    Efficiency
    ElecLoad
    Energy
    FuelLoad
    GeneralGeometry
    HeatRejectedtoSpace
    IndoorAirQuality
    LatentLoad
    Manufacturer
    Model
    Name
    Performance
    Power
    RatedFlow
    Reference
    ShellGeometry
    WasteWaterHREff
    WaterUsePerCycle
    Weight
End Enum

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute(IncludeInSchema:=False, [Namespace]:="http://www.gbxml.org/schema")>  _
Public Enum ItemsChoiceType4
    Azimuth
    CartesianPoint
    Height
    PolyLoop
    Tilt
    Width
End Enum

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute(IncludeInSchema:=False, [Namespace]:="http://www.gbxml.org/schema")>  _
Public Enum ItemsChoiceType5
    Name
    PlanarGeometry
    RectangularGeometry
    Reflectance
    ShadingCoeff
    SolarHeatGainCoeff
    Transmittance
    Uvalue
End Enum

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute(IncludeInSchema:=False, [Namespace]:="http://www.gbxml.org/schema")>  _
Public Enum ItemsChoiceType6
    AdjacentSpaceId
    Description
    FamilyName
    Name
    Opening
    PlanarGeometry
    RectangularGeometry
End Enum

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute(IncludeInSchema:=False, [Namespace]:="http://www.gbxml.org/schema")>  _
Public Enum ItemsChoiceType8
    AltEnergySource
    Building
    DaylightSavings
    Description
    ExtEquipId
    Life
    LightControlId
    Lighting
    Location
    MeterId
    Name
    ShellGeometry
    Surface
    Transportation
    Vegetation
    YearModeled
End Enum

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute(IncludeInSchema:=False, [Namespace]:="http://www.gbxml.org/schema")>  _
Public Enum ItemsChoiceType9
    Ballast
    CoefficientOfUtilization
    Cost
    Dimensions
    GeneralGeometry
    InputWatts
    Lamp
    LumensPerLamp
    Luminaire
    Manufacturer
    NumberOfLamps
    Photometry
    Reference
    ShellGeometry
End Enum

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema")>  _
Public Enum areaUnitEnum
    SquareCentimeters
    SquareFeet
    SquareInches
    SquareKilometers
    SquareMeters
    SquareMiles
    SquareMillimeters
    SquareYards
End Enum

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema")>  _
Public Enum baseboardHeatingTypeEnum
    ACH
    Electric
    HotWater
End Enum

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema")>  _
Public Enum buildingTypeEnum
    Unknown
    AutomotiveFacility
    ConventionCenter
    Courthouse
    DiningBarLoungeOrLeisure
    DiningCafeteriaFastFood
    DiningFamily
    Dormitory
    ExerciseCenter
    FireStation
    Gymnasium
    HospitalOrHealthcare
    Hotel
    Library
    Manufacturing
    Motel
    MotionPictureTheatre
    MultiFamily
    Museum
    Office
    ParkingGarage
    Penitentiary
    PerformingArtsTheater
    PoliceStation
    PostOffice
    ReligiousBuilding
    Retail
    SchoolOrUniversity
    SingleFamily
    SportsArena
    TownHall
    Transportation
    Warehouse
    Workshop
End Enum

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema")>  _
Public Enum conditionTypeEnum
    Cooled
    Heated
    HeatedAndCooled
    NaturallyVentedOnly
    Unconditioned
    Vented
End Enum

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema")>  _
Public Enum conductivityUnitEnum
    BtuPerHourFtF
    WPerCmC
    WPerMeterK
End Enum

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema")>  _
Public Enum densityUnitEnum
    GramsPerCubicCm
    KgPerCubicM
    LbsPerCubicFt
    LbsPerCubicIn
End Enum

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema")>  _
Public Enum energyUnitEnum
    kWh
    MWh
    BTU
    kBTU
    MBTU
    Therms
    MJ
    GJ
End Enum

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema")>  _
Public Enum floorCategoryEnum
    SlabOnGrade
    BasementFloor
    RaisedFloor
End Enum

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema")>  _
Public Enum floorSlabPerimeterHeatLossCoefficientUnitTypeEnum
    WPerMeterK
    BtuPerHourFtF
End Enum

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema")>  _
Public Enum flowPerAreaUnitEnum
    BtuHrPerSquareFoot
    CFMPerSquareFoot
    CubicMPerHourPerSquareM
    CubicMPerSecPerSquareM
    FractionPerSquareSecond
    LPerSecPerSquareM
    LPerSecPerSquareMFromLst
    LPerSecPerSquareMFromLstFol
    LPerSecPerSquareMFromPas
    NotSpecified
End Enum

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema")>  _
Public Enum flowUnitEnum
    CFM
    CubicMPerHr
    Fraction
    GPH
    GPM
    LPM
    LPerSec
End Enum

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema")>  _
Public Enum gasTypeEnum
    Air
    Argon
    CO2
    Custom
    Krypton
    SF6
End Enum

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema")>  _
Public Enum hOutsideUnitTypeEnum
    WPerSquareMeterK
    BtuPerHourSquareFtF
End Enum

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema")>  _
Public Enum hydronicEquipTypeEnum
    Boiler
    Chiller
    CoolingTower
    Pump
    HeatExchanger
    DomesticWaterHeater
End Enum

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema")>  _
Public Enum intEquipTypeEnum
    Refrigerator
    Dishwasher
    ClothesWasher
    ClothesDryer
    Computer
    Cooking
End Enum

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema")>  _
Public Enum lengthUnitEnum
    Centimeters
    Feet
    Inches
    Kilometers
    Meters
    Miles
    Millimeters
    Yards
End Enum

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema")>  _
Public Enum loopTypeEnum
    CondenserWater
    DomesticHotWater
    HotWater
    PotableWaterLoop
    PrimaryChilledWater
    SecondaryChilledWater
    TwoPipe
    WaterLoopHeatPump
End Enum

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema")>  _
Public Enum minimumOutdoorAirControlTypeEnum
    CO2DemandControlledVentilation
    ContinuousDemandControlledVentilation
    DiscreteDemandControlledVentilation
    FixedMinimum
    FixedQuantity
    FixedRatio
    HumidityDemandControlledVentilation
    NotSpecified
    Other
    ProportionalMinimum
    ProportionalQuantity
    TemperatureDemandControlledVentilation
End Enum

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema")>  _
Public Enum openingTypeEnum
    FixedSkylight
    FixedWindow
    NonSlidingDoor
    OperableSkylight
    OperableWindow
    SlidingDoor
    Air
End Enum

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema")>  _
Public Enum peopleHeatGainUnitEnum
    WattPerPerson
End Enum

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema")>  _
Public Enum peopleNumberUnitEnum
    NumberOfPeople
End Enum

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema")>  _
Public Enum permUnitEnum
    PermIP
    PermSI
End Enum

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema")>  _
Public Enum powerPerAreaUnitEnum
    WattPerSquareMeter
End Enum

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema")>  _
Public Enum powerTypeEnum
    Electric
    Gas
    Oil
    Steam
End Enum

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema")>  _
Public Enum powerUnitEnum
    W
    KW
    BtuPerHour
    KBtuPerHour
    HP
    Tons
End Enum

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema")>  _
Public Enum powerUseTypeEnum
    Input
    Output
    Peak
    Idle
End Enum

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema")>  _
Public Enum resistanceUnitEnum
    HrSquareFtFPerBTU
    SquareMeterKPerW
End Enum

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema")>  _
Public Enum resourceTypeEnum
    Electricity
    NaturalGas
    Propane
    FuelOil
    Water
    Steam
End Enum

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema")>  _
Public Enum roofASHRAENumberEnum
    Item1
    Item2
    Item3
End Enum

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema")>  _
Public Enum roofCLTDIndexEnum
    Item1
    Item2
    Item3
End Enum

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema")>  _
Public Enum roofCTSTypeEnum
    Item1
    Item2
    Item3
End Enum

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema")>  _
Public Enum roofColorEnum
    Dark
    Medium
    Light
End Enum

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema")>  _
Public Enum scheduleTypeEnum
    ActivityLevel
    Fraction
    OnOff
    ResetTemp
    Temp
End Enum

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema")>  _
Public Enum spaceTypeEnum
    ActiveStorageHospitalOrHealthcare
    ActiveStorage
    AtriumFirstThreeFloors
    AtriumEachAdditionalFloor
    ClassroomLectureTraining
    ConferenceMeetingMultipurpose
    CorridorTransition
    DiningArea
    DormitoryLivingQuarters
    DressingOrLockerOrFittingRoomGymnasium
    ElectricalMechanical
    FoodPreparation
    GuestRooms
    GymnasiumAudience
    GymnasiumPlayingArea
    InactiveStorage
    LaboratoryOffice
    LibraryReadingArea
    LibraryStacks
    LobbyHotel
    LobbyOffice
    LoungeRecreation
    OfficeEnclosed
    OfficeOpenPlan
    ParkingAreaAttendantOnly
    ParkingAreaPedestrian
    RestroomsToilets
    RetailSalesArea
    StairsInactive
    Stairway
    Workshop
    WarehouseFineMaterial
    WarehouseMediumBulkyMaterial
    HospitalPatientRoom
    HospitalRecovery
End Enum

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema")>  _
Public Enum specificHeatUnitEnum
    BTUPerLbF
    JPerKgK
End Enum

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema")>  _
Public Enum surfaceReferenceLocationEnum
    InteriorSurface
    Centerline
    ExteriorSurface
End Enum

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema")>  _
Public Enum surfaceTypeEnum
    Air
    Ceiling
    EmbeddedColumn
    ExposedFloor
    ExteriorWall
    FreestandingColumn
    InteriorFloor
    InteriorWall
    RaisedFloor
    Roof
    Shade
    SlabOnGrade
    UndergroundCeiling
    UndergroundSlab
    UndergroundWall
End Enum

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema")>  _
Public Enum temperatureUnitEnum
    C
    F
    K
    R
End Enum

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema")>  _
Public Enum timePeriodEnum
    Hour
    Day
    Week
    Month
    Year
    Annual
End Enum

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema")>  _
Public Enum uValueUnitEnum
    BtuPerHourSquareFtF
    WPerSquareMeterK
End Enum

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema")>  _
Public Enum unitlessUnitEnum
    Fraction
    Percent
End Enum

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema")>  _
Public Enum valueTypeEnum
    Average
    Maximum
    Minimum
    Sum
    Median
End Enum

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema")>  _
Public Enum versionEnum
    <System.Xml.Serialization.XmlEnumAttribute("6.01")> Item601
    <System.Xml.Serialization.XmlEnumAttribute("0.34")> Item034
    <System.Xml.Serialization.XmlEnumAttribute("0.35")> Item035
    <System.Xml.Serialization.XmlEnumAttribute("0.36")> Item036
    <System.Xml.Serialization.XmlEnumAttribute("0.37")> Item037
    <System.Xml.Serialization.XmlEnumAttribute("5.00")> Item500
    <System.Xml.Serialization.XmlEnumAttribute("5.01")> Item501
    <System.Xml.Serialization.XmlEnumAttribute("5.10")> Item510
    <System.Xml.Serialization.XmlEnumAttribute("5.11")> Item511
    <System.Xml.Serialization.XmlEnumAttribute("5.12")> Item512
    <System.Xml.Serialization.XmlEnumAttribute("6.00")> Item600
    <System.Xml.Serialization.XmlEnumAttribute("7.00")> Item700
    <System.Xml.Serialization.XmlEnumAttribute("7.01")> Item701
    <System.Xml.Serialization.XmlEnumAttribute("7.02")> Item702
    <System.Xml.Serialization.XmlEnumAttribute("7.03")> Item703
End Enum

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema")>  _
Public Enum volumeUnitEnum
    CubicCentimeters
    CubicFeet
    CubicInches
    CubicKilometers
    CubicMeters
    CubicMiles
    CubicMillimeters
    CubicYards
End Enum

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema")>  _
Public Enum wallASHRAEGroupEnum
    A
    B
    C
    D
    E
    F
    G
End Enum

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema")>  _
Public Enum wallCTSTypeEnum
    Item1
    Item2
    Item3
End Enum

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema")>  _
Public Enum wallColorEnum
    Dark
    Medium
    Light
End Enum

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.gbxml.org/schema")>  _
Public Enum wallGroupManualJEnum
    A
    B
    C
    D
    E
    F
    G
    H
End Enum

End Namespace

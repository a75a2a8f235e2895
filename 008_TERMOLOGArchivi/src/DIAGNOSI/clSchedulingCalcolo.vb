' Builds and stores a weekly hour-by-hour schedule for one quantity of a building simulation:
' heating or cooling set temperature, internal gain, ventilation, moisture or inlet air
' temperature. Entries are kept as clSchedulingPresenza objects in Presenze. The shared
' IsOccupatoNew and IsOccupato functions turn a day, an hour and a use category into an occupancy
' fraction or a flag. The Crea* methods walk days 1 to 7 and hours 1 to 24, pick the occupied or
' unoccupied value for each slot and store it through AddPresenza, so Value, Occupancy, Presente
' and AddPresenza can use direct index arithmetic when exactly 168 entries are present. Clone
' deep-copies through binary serialization, ReadXml/WriteXml persist the schedule as runs of equal
' entries, and SostituisciCampi_Stampa copies the 7-by-24 grid into a TXTextControl table.
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Xml
Imports System.Xml.Serialization
Imports TERMOLOG.Strumenti

Namespace DIAGNOSI
''' <summary>
''' rappresenta una serie di valori presenti/non presenti (valore maggiori di zero) per la simulazione scheduled
''' </summary>
''' <remarks></remarks>
<Serializable()>
Public Class clSchedulingCalcolo
    Implements System.ICloneable, IXmlSerializable

    ''' <summary>
    ''' Stored by WriteXml as the integer attribute c and read back with CInt, so the order of the
    ''' members is part of the saved format.
    ''' </summary>
    Public Enum E_CADENZA
        Settimana
        Giorno
    End Enum
    ''' <summary>
    ''' Selects which quantity the schedule holds: the constructor and Libero fill Presenze
    ''' according to it, and each Crea* method sets it to its own member. It is saved as the integer
    ''' attribute ti, so reordering the members changes the meaning of saved files. Illumination,
    ''' SchermatureMobiliOscuranti and Occupation have no branch in the constructor or in Libero, so
    ''' for them Presenze is left as it was.
    ''' </summary>
    Public Enum E_TIPO_CALCOLO
        ThetaH
        ThetaC
        InternalGain
        Ventilation
        Illumination
        SchermatureMobiliOscuranti
        Moisture
        TemperaturaImmissioneAria
        Occupation
    End Enum

    ''' <summary>
    ''' Control mode, saved as the integer attribute k5. The Description texts are the labels for
    ''' the members. The explicit 6 and 7 equal the values the members would get from their
    ''' position, so the numbering runs without gaps from 0 to 7.
    ''' </summary>
    Public Enum E_TIPO_CONTROLLO
        <ComponentModel.Description("Profilo orario")> Orario
        <ComponentModel.Description("Manuale")> Manuale
        <ComponentModel.Description("Motorizzata con controllo manuale")> MotorizzataMan
        <ComponentModel.Description("Motorizzata con controllo automatico")> MotorizzataAuto
        <ComponentModel.Description("Combinata illuminazione/schermature/HVAC")> Combinata
        <ComponentModel.Description("Soglia personalizzata")> Utente
        <ComponentModel.Description("Automatico (metodo A1/A2, 400/300 W/m², 1 h)")> Automatico_methodA1A2_400_300_1h = 6
        <ComponentModel.Description("Automatico (metodo C, 200 W/m², 2 h)")> Automatico_methodC_200_2h = 7
    End Enum

    ''' Nuova gestione (gennaio 2022)
    Public Enum E_DESTINAZIONE_USO_NEW
        ''' <summary>
        ''' Use category that selects a profile in IsOccupatoNew and IsOccupato. Values are fixed
        ''' explicitly from 0 to 22, so a member keeps its number if new ones are inserted. The
        ''' trailing notes carry reference areas and opening patterns that the code here does not
        ''' read.
        ''' </summary>
        <ComponentModel.Description("Residenziale")> Residenziale = 0 'residential (300 m2)
        <ComponentModel.Description("Uffici")> Uffici = 1 ' Office ( 5000 m2 ) office work
        <ComponentModel.Description("Scuola primaria - Settimana corta")> PrimariaCorta = 2 ' primary school 3000 m2 - 5 days week
        <ComponentModel.Description("Scuola primaria - Settimana lunga")> PrimariaLunga = 3 ' primary school 3000 m2 - 6 days week
        <ComponentModel.Description("Hotel")> Hotel = 4 ' hotel (4000 m2)
        <ComponentModel.Description("Centro commerciale")> CentroCommerciale = 5 ' shopping center (8000 m2)
        <ComponentModel.Description("Appartamenti")> ApartamentBlocks = 6 'Apartament blocks continuos use (3000 m2)
        <ComponentModel.Description("RSA")> Elderly = 7 ' housing for elderly: continuos use  (500m2)
        <ComponentModel.Description("Uso collettivo")> CollectiveUse = 8 ' Multifamily houses/ collectiv dwellign continuos use (600 m2)
        <ComponentModel.Description("Casa mobile")> MobileHome = 9 ' single dwelling/mobile homes/single family  house continuos use (150 m2)
        <ComponentModel.Description("Casa vacanza")> HolidayHome = 10 '  holiday houses (100 m2) only in jully and august
        <ComponentModel.Description("Università")> University = 11 ' University Monday, Tuesday, Wed Thursday, Friday 8-18 with liteval (15000 m2)
        <ComponentModel.Description("Scuola secondaria rientri")> SecondariaRientri = 12 ' 3000 m2 - 6 days week 2 break
        <ComponentModel.Description("Scuola secondaria solo mattina")> Secondariamattina = 13 ' mandays, wednesdays, thusdays 8-14 (3000 m2)
        <ComponentModel.Description("Uffici settimana lunga")> UfficiLunga = 14 '  Office continuos use but mandays, wednesdays, thusdays 8-14 (3000 m2)
        <ComponentModel.Description("Ospedali")> Ospedali = 15 ' hospital continuos work 6-21 (8000 m2)
        <ComponentModel.Description("Ristorante")> Ristorante = 16 ' restaurant all the days (500 m2)
        <ComponentModel.Description("Bar")> Bar = 17 ' bar all the days (300 m2)
        <ComponentModel.Description("Centro sportivo")> CentroSportivo = 18 ' Sport center but sunday (2000 m2)
        <ComponentModel.Description("Negozio")> Negozio = 19 ' shop but sunady (500 m2)
        <ComponentModel.Description("Cinema, teatro")> Cinema = 20 ' Cinema thetre like 6 30 day but medium 1 day in week (2000 m2)
        <ComponentModel.Description("Chiesa")> Chiesa = 21 ' Church (1000 m2)
        <ComponentModel.Description("Industria")> Industria = 22 ' Office work 8-12 e 14-18 (20000 m2)
    End Enum

    ''' faccio una stima dell'occupazione 0-1
    Public Shared Function IsOccupatoNew(d As Integer, h As Integer, destinazione As E_DESTINAZIONE_USO_NEW) As Double ' restituisce un valore fra 0 e 1 di probabilita' di occupazione in  quella  ora e giorno (modificato maggio 2019)
        ' d is the weekday from 1 to 7, with 6 and 7 treated as Saturday and Sunday. h is the hour
        ' index, which the Crea* methods pass as 0 to 23. A value outside the enum, or an empty
        ' Case such as the Saturday ones below, ends at the final Return 0.
        Dim Weekend As Boolean = d >= 6
        Select Case destinazione
            ' Dwelling categories share one profile. On the weekend, hours 7 to 22 give 0.8. On
            ' weekdays the bands are 7-9 at 0.5, 10-13 at 0.1, 14-16 at 0.2, 17-19 at 0.5 and
            ' 20-22 at 0.8. For example, weekday h = 11 gives 0.1 and h = 3 gives 1.0.
            Case E_DESTINAZIONE_USO_NEW.Residenziale, E_DESTINAZIONE_USO_NEW.ApartamentBlocks, E_DESTINAZIONE_USO_NEW.CollectiveUse, E_DESTINAZIONE_USO_NEW.MobileHome, E_DESTINAZIONE_USO_NEW.HolidayHome
                'Sabato e Domenica
                If Weekend Then
                    If h >= 7 And h <= 22 Then Return 0.8
                Else
                    Select Case True
                        Case h > 6 And h <= 9
                            Return 0.5
                        Case h >= 10 And h <= 13
                            Return 0.1
                        Case h >= 14 And h <= 16
                            Return 0.2
                        Case h >= 17 And h <= 19
                            Return 0.5
                        Case h >= 20 And h <= 22
                            Return 0.8
                    End Select
                End If
                ' Reached by every hour outside the bands above, on any day, so night hours 0 to 6
                ' and 23 onward count as fully occupied.
                Return 1.0
            Case E_DESTINAZIONE_USO_NEW.Elderly
                Select Case True
                    ' And binds tighter than Or, so this reads as (1 to 5) or (22 to 24). Hour 0
                    ' and hours 6 to 21 return 1.0.
                    Case h >= 1 And h <= 5 Or h >= 22 And h <= 24
                        Return 0.9
                    Case Else
                        Return 1.0
                End Select
            Case E_DESTINAZIONE_USO_NEW.University
                ' Case 6 has no statements, so Saturday leaves both Select blocks and reaches the
                ' final Return 0, giving the same 0 as Sunday.
                Select Case d
                    Case 6 ' sabato
                    Case 7 ' domenica
                        Return 0.0
                    Case Else
                        Select Case True
                            ' Hour 13 is excluded here so the later Case can return 0.8. The first
                            ' true Case wins, so the order of the cases matters. Example: Tuesday
                            ' h = 13 gives 0.8 and h = 19 gives 0.3.
                            Case h >= 8 And h <= 18 And h <> 13
                                Return 1.0
                            Case h = 7
                                Return 0.1
                            Case h = 13
                                Return 0.8
                            Case h = 19
                                Return 0.3
                            Case Else
                                Return 0.0
                        End Select
                End Select
            Case E_DESTINAZIONE_USO_NEW.SecondariaRientri
                ' Saturday keeps only the morning block: 8 to 13 at 1.0, with the edge hours 7 and
                ' 14 at 0.1.
                Select Case d
                    Case 6
                        Select Case True
                            Case h >= 8 And h <= 13
                                Return 1.0
                            Case h = 7 Or h = 14
                                Return 0.1
                            Case Else
                                Return 0.0
                        End Select
                    Case 7 'Vedi Secondaria in settimana corta
                        Return 0.0
                    Case Else
                        Select Case True
                            ' Weekday morning and afternoon blocks at 1.0 sit around a 0.5 break
                            ' at 14. For example, h = 16 gives 1.0, h = 18 gives 0.1 and h = 20
                            ' gives 0.
                            Case h >= 8 And h <= 13 Or h >= 15 And h <= 17
                                Return 1.0
                            Case h = 7
                                Return 0.1
                            Case h = 14
                                Return 0.5
                            Case h = 18
                                Return 0.1
                            Case Else
                                Return 0.0
                        End Select
                End Select

            ' Only Sunday is closed. Monday to Saturday use 8 to 14 at 1.0, with 0.1 at 7 and 15.
            Case E_DESTINAZIONE_USO_NEW.Secondariamattina
                Select Case d
                    Case 7
                        Return 0.0
                    Case Else
                        Select Case True
                            Case h >= 8 And h <= 14
                                Return 1.0
                            Case h = 7 Or h = 15
                                Return 0.1
                            Case Else
                                Return 0.0
                        End Select
                End Select
            ' Same morning profile as the Saturday of SecondariaRientri, applied Monday to
            ' Saturday; only Sunday returns 0.
            Case E_DESTINAZIONE_USO_NEW.PrimariaLunga
                Select Case d
                    Case 7
                        Return 0.0
                    Case Else
                        Select Case True
                            Case h >= 8 And h <= 13
                                Return 1.0
                            Case h = 7 Or h = 14
                                Return 0.1
                            Case Else
                                Return 0.0
                        End Select
                End Select
            ' Saturday (the empty Case 6) and Sunday both end at 0. Weekdays add an afternoon
            ' block 15-16 after a 0.5 hour at 14, followed by a 0.3 hour at 17.
            Case E_DESTINAZIONE_USO_NEW.PrimariaCorta
                Select Case d
                    Case 6 'Sabato
                    Case 7 'Domenica
                        Return 0.0
                    Case Else
                        Select Case True
                            Case h >= 8 And h <= 13 Or h >= 15 And h <= 16
                                Return 1.0
                            Case h = 7
                                Return 0.1
                            Case h = 14
                                Return 0.5
                            Case h = 17
                                Return 0.3
                            Case Else
                                Return 0.0
                        End Select
                End Select

            ' Saturday again falls through the empty Case 6 to the final Return 0. On weekdays,
            ' 10-13 and 15-17 give 1.0 and the shoulder hours 9, 14 and 18 give 0.5, so h = 9
            ' gives 0.5 and h = 8 gives 0.
            Case E_DESTINAZIONE_USO_NEW.Uffici
                Select Case d
                    Case 6
                    Case 7
                        Return 0.0
                    Case Else
                        Select Case True
                            Case h >= 10 And h <= 13 Or h >= 15 And h <= 17
                                Return 1.0
                            Case h = 9
                                Return 0.5
                            Case h = 14
                                Return 0.5
                            Case h = 18
                                Return 0.5
                            Case Else
                                Return 0.0
                        End Select
                End Select
            ' Weekdays match Uffici, plus a Saturday morning with 10-12 at 1.0 and hours 9 and 13
            ' at 0.5.
            Case E_DESTINAZIONE_USO_NEW.UfficiLunga
                Select Case d
                    Case 6
                        Select Case True
                            Case h >= 10 And h <= 12
                                Return 1.0
                            Case h = 9 Or h = 13
                                Return 0.5
                            Case Else
                                Return 0.0
                        End Select
                    Case 7
                        Return 0.0 'domenica
                    Case Else
                        Select Case True
                            Case h >= 10 And h <= 13 Or h >= 15 And h <= 17
                                Return 1.0
                            Case h = 9
                                Return 0.5
                            Case h = 14
                                Return 0.5
                            Case h = 18
                                Return 0.5
                            Case Else
                                Return 0.0
                        End Select
                End Select
            ' Same on every day: 1.0 from 6 to 21, otherwise 0.9, so this category never drops
            ' below 0.9.
            Case E_DESTINAZIONE_USO_NEW.Ospedali
                Select Case True
                    Case h >= 6 And h <= 21
                        Return 1.0
                    Case Else
                        Return 0.9
                End Select
            ' Same profile every day: 0.5 from 9 to 16, 0.8 at 8 and from 17 to 22, and 1.0 for
            ' the remaining night hours 0 to 7 and 23 onward.
            Case E_DESTINAZIONE_USO_NEW.Hotel
                Select Case True
                    Case h >= 9 And h <= 16
                        Return 0.5
                    Case h >= 17 And h <= 22
                        Return 0.8
                    Case h = 8
                        Return 0.8
                    Case Else
                        Return 1.0
                End Select
            ' Same profile every day. Hour 24 is matched here with 0.5, but the Crea* methods pass
            ' only 0 to 23, so for them hour 0 falls to Case Else and gives 0.
            Case E_DESTINAZIONE_USO_NEW.Ristorante
                Select Case True
                    Case h = 10
                        Return 0.2
                    Case h >= 11 And h <= 12
                        Return 0.3
                    Case h >= 13 And h <= 14
                        Return 1.0
                    Case h = 15 Or h = 24
                        Return 0.5
                    Case h >= 16 And h <= 18
                        Return 0.2
                    Case h = 19 Or h = 23
                        Return 0.8
                    Case h >= 20 And h <= 22
                        Return 1.0
                    Case Else
                        Return 0.0
                End Select

            ' Same profile every day, peaking at 1.0 for hours 8 and 9. Hours 0 to 5 and 24 give
            ' 0.
            Case E_DESTINAZIONE_USO_NEW.Bar
                Select Case True
                    Case h = 6
                        Return 0.3
                    Case h = 7 Or h = 14
                        Return 0.8
                    Case h >= 8 And h <= 9
                        Return 1.0
                    Case h >= 10 And h <= 13
                        Return 0.5
                    Case h >= 15 And h <= 17
                        Return 0.2
                    Case h = 18 Or h = 21
                        Return 0.5
                    Case h = 19 Or h = 20
                        Return 0.8
                    Case h >= 22 And h <= 23
                        Return 0.2
                    Case Else
                        Return 0.0    'ore 0:01 12:00
                End Select
            ' Only Saturday has its own profile; Sunday shares the Case Else profile with the
            ' weekdays. The difference is hours 15 to 17, which give 0.8 on Saturday and 0.5
            ' otherwise.
            Case E_DESTINAZIONE_USO_NEW.CentroSportivo
                Select Case d
                    Case 6
                        Select Case True
                            Case h >= 10 And h <= 11
                                Return 0.2
                            Case h >= 12 And h <= 13
                                Return 0.8
                            Case h = 14 Or h = 22
                                Return 0.5
                            Case h >= 15 And h <= 18
                                Return 0.8
                            Case h >= 19 And h <= 21
                                Return 1.0
                            Case Else
                                Return 0.0
                        End Select
                    Case Else
                        Select Case True
                            Case h >= 10 And h <= 11
                                Return 0.2
                            Case h >= 12 And h <= 13
                                Return 0.8
                            Case h >= 14 And h <= 17 Or h = 22
                                Return 0.5
                            Case h = 18
                                Return 0.8
                            Case h >= 19 And h <= 21
                                Return 1.0
                            Case Else
                                Return 0.0
                        End Select
                End Select
            ' Closed on Sunday. Saturday peaks at 1.0 from 15 to 19, while weekdays never exceed
            ' 0.8.
            Case E_DESTINAZIONE_USO_NEW.Negozio
                Select Case d
                    Case 6
                        Select Case True
                            Case h >= 10 And h <= 12
                                Return 0.8
                            Case h >= 13 And h <= 14
                                Return 0.5
                            Case h >= 15 And h <= 19
                                Return 1.0
                            Case Else
                                Return 0.0
                        End Select
                    Case 7
                        Return 0.0
                    Case Else
                        Select Case True
                            Case h >= 10 And h <= 11
                                Return 0.5
                            Case h >= 12 And h <= 13
                                Return 0.8
                            Case h >= 14 And h <= 17
                                Return 0.5
                            Case h >= 18 And h <= 19
                                Return 0.8
                            Case Else
                                Return 0.0
                        End Select
                End Select
            ' Open every day from 10 to 20, with separate profiles for Saturday, Sunday and
            ' weekdays. Outside those hours every day returns 0.
            Case E_DESTINAZIONE_USO_NEW.CentroCommerciale
                Select Case d
                    Case 6
                        Select Case True
                            Case h >= 10 And h <= 12 Or h = 20
                                Return 0.8
                            Case h >= 13 And h <= 19
                                Return 1.0
                            Case Else
                                Return 0.0
                        End Select
                    Case 7
                        Select Case True
                            Case h >= 10 And h <= 11
                                Return 0.5
                            Case h >= 12 And h <= 14 Or h = 20
                                Return 0.8
                            Case h >= 15 And h <= 19
                                Return 1.0
                            Case Else
                                Return 0.0
                        End Select
                    Case Else
                        Select Case True
                            Case h >= 10 And h <= 11 Or h = 20
                                Return 0.5
                            Case h >= 12 And h <= 13
                                Return 0.8
                            Case h >= 14 And h <= 17
                                Return 0.5
                            Case h >= 18 And h <= 19
                                Return 0.8
                            Case Else
                                Return 0.0
                        End Select
                End Select

            ' Saturday and Sunday add afternoon hours 15 to 17 at 0.5. Every day has 0.8 from 18
            ' to 21 and 1.0 from 22 onward.
            Case E_DESTINAZIONE_USO_NEW.Cinema
                Select Case d
                    Case 6, 7
                        Select Case True
                            Case h >= 15 And h <= 17
                                Return 0.5
                            Case h >= 18 And h <= 21
                                Return 0.8
                            Case h >= 22 And h <= 24
                                Return 1.0
                            Case Else
                                Return 0.0
                        End Select
                    Case Else
                        Select Case True
                            Case h >= 18 And h <= 21
                                Return 0.8
                            Case h >= 22 And h <= 24
                                Return 1.0
                            Case Else
                                Return 0.0
                        End Select
                End Select
            ' Weekdays have only hour 9, at 0.2. Saturday adds an evening 18-19 at 0.7, and Sunday
            ' adds a midday 11-12 at 1.0 as well.
            Case E_DESTINAZIONE_USO_NEW.Chiesa
                Select Case d
                    Case 6 ' sabato
                        Select Case True
                            Case h = 9
                                Return 0.2
                            Case h >= 18 And h <= 19
                                Return 0.7
                            Case Else
                                Return 0.0
                        End Select
                    Case 7 ' Domenica
                        Select Case True
                            Case h = 9
                                Return 0.2
                            Case h >= 11 And h <= 12
                                Return 1.0
                            Case h >= 18 And h <= 19
                                Return 0.7
                            Case Else
                                Return 0.0
                        End Select
                    Case Else
                        If h = 9 Then
                            Return 0.2
                        Else
                            Return 0.0
                        End If
                End Select
            Case E_DESTINAZIONE_USO_NEW.Industria
                Select Case d
                    ' Is < 6 covers Monday to Friday (d from 1 to 5). Saturday and Sunday go to
                    ' Case Else and return 0.
                    Case Is < 6
                        Select Case True
                            Case h = 9 Or h = 13 Or h = 18
                                Return 0.5
                            Case h >= 10 And h <= 12
                                Return 1.0
                            Case h >= 14 And h <= 17
                                Return 1.0
                            Case Else
                                Return 0.0
                        End Select
                    Case Else
                        Return 0.0
                End Select
        End Select
        'default value
        Return 0
    End Function

    ''' faccio una stima dell'occupazione
    Public Shared Function IsOccupato(d As Integer, h As Integer, destinazione As E_DESTINAZIONE_USO_NEW) As Boolean
        ' Any runtime error skips to the next statement. If no Return runs, the function yields
        ' False, the default for Boolean.
        On Error Resume Next
        Dim Weekend As Boolean = d >= 6
        Select Case destinazione
            ' Dwelling categories use a Boolean profile of their own instead of thresholding
            ' IsOccupatoNew: weekends 7 to 22, weekdays only 6-7 and 19-22. For example, Tuesday h
            ' = 3 is False here even though IsOccupatoNew returns 1.0 for it.
            Case E_DESTINAZIONE_USO_NEW.Residenziale, E_DESTINAZIONE_USO_NEW.ApartamentBlocks, E_DESTINAZIONE_USO_NEW.CollectiveUse, E_DESTINAZIONE_USO_NEW.MobileHome, E_DESTINAZIONE_USO_NEW.HolidayHome
                'sabato e domenica
                If Weekend Then
                    Return h >= 7 AndAlso h <= 22
                Else
                    Return (h >= 6 AndAlso h <= 7) OrElse (h >= 19 AndAlso h <= 22)
                End If
            ' The categories handled by name here are decided by fixed hour ranges, so their flags
            ' do not follow the fractional profiles. For example, Uffici on a weekday is True for
            ' every hour from 7 to 18, including 7 and 8, where IsOccupatoNew gives 0.
            Case E_DESTINAZIONE_USO_NEW.Uffici
                If Weekend Then Return False
                Return h >= 7 AndAlso h <= 18
            Case E_DESTINAZIONE_USO_NEW.PrimariaCorta
                If Weekend Then Return False
                Return h >= 7 AndAlso h <= 13
            ' Only Sunday is blocked, so Saturday 7 to 13 counts as occupied.
            Case E_DESTINAZIONE_USO_NEW.PrimariaLunga
                If d = 7 Then Return False 'domenica
                Return h >= 7 AndAlso h <= 13
            ' True from 10 to 21 on every day, weekends included.
            Case E_DESTINAZIONE_USO_NEW.CentroCommerciale
                Return h >= 10 AndAlso h <= 21
            Case E_DESTINAZIONE_USO_NEW.Hotel
                ' True overnight: up to hour 9 and from 18 onward, on every day.
                Return h <= 9 OrElse h >= 18
            Case Else
                ' Every other category thresholds the fractional profile strictly, so 0.5 counts
                ' as unoccupied. Bar at h = 18 gives 0.5 and returns False. Elderly always returns
                ' True (0.9 or 1.0). University on Saturday returns False through the 0
                ' fallthrough.
                Return IsOccupatoNew(d, h, destinazione) > 0.5
        End Select
    End Function

    ''' <summary>
    ''' Identifier string, set to a new Guid by the parameterless constructor and restored from
    ''' attribute g by ReadXml. Clone serializes it along with the rest, so a clone has the same
    ''' GUID as its source.
    ''' </summary>
    Public Property GUID As String
    ''' <summary>
    ''' Nome assegnato all'oggetto
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Name As String
    ''' <summary>
    ''' note sull'oggetto
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Note As String
    ''' <summary>
    ''' Indica se i valori devono essere ripetuti su base settimanale o giornaliera
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Cadenza As E_CADENZA
    ''' <summary>
    ''' Use category that the Crea* methods pass to IsOccupato or IsOccupatoNew when no dizioOcc is
    ''' given. WriteXml does not write it, so an object created with New() and then filled by
    ''' ReadXml keeps Residenziale.
    ''' </summary>
    Public Property Destinazione As E_DESTINAZIONE_USO_NEW
    Public Property Tipo As E_TIPO_CALCOLO
    ''' <summary>
    ''' Holds one entry per day-and-hour slot. When exactly 168 entries are present, Value,
    ''' Occupancy, Presente, settaPresente and the first AddPresenza overload assume day-major
    ''' order: entry (d - 1) * 24 + (h - 1) is day d, hour h. This is the order the Crea* loops
    ''' build.
    ''' </summary>
    Public Property Presenze As List(Of clSchedulingPresenza)
    ''' <summary>
    ''' CalcoloAutomaticoTau, TauON and TauOFF are saved by WriteXml as t3, t1 and t2 and restored
    ''' by ReadXml. Nothing else in this class reads them.
    ''' </summary>
    Public Property CalcoloAutomaticoTau As Boolean
    Public Property TauON As Double
    Public Property TauOFF As Double
    ''' <summary>
    ''' IControlloMin, IControlloMax and IControlloH are saved as k2, k3 and k4. The parameterless
    ''' constructor starts them at 200, 300 and 1.
    ''' </summary>
    Public Property IControlloMin As Double
    Public Property IControlloMax As Double
    Public Property IControlloH As Integer

    ''' <summary>
    ''' Control mode, saved as k5. Files without k5 get it from the Boolean k1 in ReadXml.
    ''' </summary>
    Public Property Controllo As E_TIPO_CONTROLLO
    ''' <summary>
    ''' Costruttore generico, inizializza un oggetto scheduling senza settare i suoi valori
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' Defaults for a new object: a weekly heating schedule for a dwelling, with manual control
        ' and an empty Presenze list that the Crea* methods and AddPresenza then fill.
        GUID = System.Guid.NewGuid().ToString()
        Cadenza = E_CADENZA.Settimana
        Destinazione = E_DESTINAZIONE_USO_NEW.Residenziale
        Tipo = E_TIPO_CALCOLO.ThetaH
        Presenze = New List(Of clSchedulingPresenza)
        CalcoloAutomaticoTau = True
        Controllo = E_TIPO_CONTROLLO.Manuale
        IControlloMin = 200
        IControlloMax = 300
        IControlloH = 1
    End Sub
    ''' <summary>
    ''' Me.New() runs first so that Presenze exists. Destinazione is assigned before the Select so
    ''' the Crea* call judges occupancy for the requested category.
    ''' </summary>
    Public Sub New(_tipo As E_TIPO_CALCOLO, _cadenza As E_CADENZA, _destinazione As E_DESTINAZIONE_USO_NEW)
        Me.New()
        Tipo = _tipo
        Cadenza = _cadenza
        Destinazione = _destinazione
        ' ThetaH gets 20 when occupied and 18 otherwise. ThetaC gets 26 and 999. Ventilation gets
        ' 150 and 10. Inlet air uses 999 for both. Kinds without a Case keep the empty list from
        ' New().
        Select Case _tipo
            Case E_TIPO_CALCOLO.ThetaH
                CreaH(20, 18)
            Case E_TIPO_CALCOLO.ThetaC
                CreaC(26, 999)
            Case E_TIPO_CALCOLO.InternalGain
                ' Internal gain levels come from two clInternalGain objects computed with 0 and 6
                ' people. Their Qint after Calcola becomes the unoccupied and occupied value.
                Dim iGOff As New clInternalGain
                iGOff.numPeople = 0
                iGOff.Calcola()
                Dim iGOn As New clInternalGain
                iGOn.numPeople = 6
                iGOn.Calcola()
                CreaInternalGain(iGOn.Qint, iGOff.Qint)
            Case E_TIPO_CALCOLO.Ventilation
                CreaVentilation(150, 10)
            Case E_TIPO_CALCOLO.Moisture
                ' The occupied moisture value is 3 * 8 = 24, and the unoccupied one is set on the
                ' next line. CreaMoisture then builds fresh clMoisture objects from these two
                ' numbers.
                Dim mOn1 As New clMoisture
                mOn1.Gint = 3 * 8
                Dim mOff1 As New clMoisture
                mOff1.Gint = 8.101851851851852E-07 'kg per secondo
                CreaMoisture(mOn1.Gint, mOff1.Gint)
            Case E_TIPO_CALCOLO.TemperaturaImmissioneAria
                CreaInletAirTemp(999, 999)
        End Select
    End Sub
    Public Overrides Function Equals(obj As Object) As Boolean
        Dim altro As clSchedulingCalcolo = CType(obj, clSchedulingCalcolo)
    End Function
    ''' <summary>
    ''' copia lo stesso giorno per tutta la settimana
    ''' </summary>
    ''' <param name="giorno"></param>
    ''' <remarks></remarks>
    Public Sub Copia(giorno As Integer)
        ' Copies, hour by hour, the Valore of day giorno into every day 1 to 7, including giorno
        ' itself. It also copies Clone results of that day's InternalGain, Windows and Moisture.
        ' Slots missing from Presenze are skipped. Resume Next keeps the loop going when giorno
        ' has no entry for an hour or a source object is Nothing.
        On Error Resume Next
        For i As Short = 1 To 7
            For j As Short = 1 To 24
                If Presenza(i, j) Is Nothing Then Continue For
                Presenza(i, j).Valore = Presenza(giorno, j).Valore

                ' An attached object is replaced only if the target slot already has one of that
                ' kind. The target receives the source object's Clone result rather than the same
                ' reference.
                If Presenza(i, j).InternalGain IsNot Nothing Then Presenza(i, j).InternalGain = Presenza(giorno, j).InternalGain.Clone
                If Presenza(i, j).Windows IsNot Nothing Then Presenza(i, j).Windows = Presenza(giorno, j).Windows.Clone
                If Presenza(i, j).Moisture IsNot Nothing Then Presenza(i, j).Moisture = Presenza(giorno, j).Moisture.Clone
            Next
        Next
    End Sub
    ''' <summary>
    ''' Crea una programmazione vuota (valore default di -999)
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Libero()
        ' Resets the schedule to neutral values for its Tipo: -999 for heating set temperatures,
        ' 999 for cooling, and 0 for gains, ventilation and moisture. Each Crea* call still
        ' evaluates occupancy, so the flags are rebuilt even though both values are equal.
        ' TemperaturaImmissioneAria and the other kinds are left unchanged.
        On Error Resume Next
        ' _Tipo is the backing field of the auto-property Tipo, so reading it is the same as
        ' reading Tipo.
        Select Case _Tipo
            Case E_TIPO_CALCOLO.ThetaH
                CreaH(-999, -999)
            Case E_TIPO_CALCOLO.ThetaC
                CreaC(999, 999)
            Case E_TIPO_CALCOLO.InternalGain
                CreaInternalGain(0, 0)
            Case E_TIPO_CALCOLO.Ventilation
                CreaVentilation(0, 0)
            Case E_TIPO_CALCOLO.Moisture
                CreaMoisture(0, 0)
        End Select
    End Sub
    ''' <summary>
    ''' Crea i valori di temperatura di setback e setpoint per una stagione HEATING
    ''' </summary>
    ''' <param name="TSetPoint">valore in Celsius gradi</param>
    ''' <param name="TSetBack">valore in Celsius gradi</param>
    ''' <remarks></remarks>
    Public Sub CreaH(TSetPoint As Double, TSetBack As Double, Optional dizioOcc As Dictionary(Of String, Boolean) = Nothing)
        ' Rebuilds all 168 slots. For each day 1 to 7 and hour 1 to 24, an occupied slot gets
        ' TSetPoint and any other slot gets TSetBack, and the occupancy flag is stored too. Tipo
        ' is forced to ThetaH, which CreaC overrides afterwards.
        On Error Resume Next
        Tipo = E_TIPO_CALCOLO.ThetaH
        ' Clearing first makes the list end with exactly 168 entries in day-major order, which the
        ' index shortcut in Value and the other readers depend on.
        Presenze.Clear()
        Dim Occ As Boolean
        For d As Short = 1 To 7
            For h As Short = 1 To 24
                ' dizioOcc is keyed by "d-h" with the 1-based hour, for example "3-14" for day 3
                ' hour 14. IsOccupato instead receives h - 1, so hour slot 14 is judged as hour
                ' index 13.
                If dizioOcc IsNot Nothing Then Occ = dizioOcc.Item(String.Concat(d.ToString, "-", h.ToString)) Else Occ = IsOccupato(d, h - 1, Destinazione)
                If Occ Then
                    AddPresenza(d, h, TSetPoint, Occ)
                Else
                    AddPresenza(d, h, TSetBack, Occ)
                End If
            Next
        Next
    End Sub
    ''' <summary>
    ''' Crea i valori di temperatura di setpoint e setback per una stagione COOLING
    ''' </summary>
    ''' <param name="TSetPoint">valore in Celsius gradi</param>
    ''' <param name="TSetBack">valore in Celsius gradi</param>
    ''' <remarks></remarks>
    Public Sub CreaC(TSetPoint As Double, TSetBack As Double, Optional dizioOcc As Dictionary(Of String, Boolean) = Nothing)
        On Error Resume Next
        ' Builds the grid through CreaH and only then sets Tipo to ThetaC, because CreaH sets
        ' ThetaH. With the constructor's CreaC(26, 999), occupied hours get 26 and the rest get
        ' 999.
        CreaH(TSetPoint, TSetBack, dizioOcc)
        Tipo = E_TIPO_CALCOLO.ThetaC
    End Sub
    ''' <summary>
    ''' Crea i valori di setback e setpoint per internal gain per background e occupancy
    ''' </summary>
    ''' <param name="vMax">rappresenta il valore in con occupazione, tipicamente si lascia l'oggetto con il settaggio di default per 6 persone</param>
    ''' <param name="vMIN">Valore in assenza di occupazione, tipicamente 1 per covid</param>
    ''' <remarks></remarks>
    Public Sub CreaInternalGain(vMax As Double, vMIN As Double, Optional dizioOcc As Dictionary(Of String, Boolean) = Nothing)
        ' Same grid as CreaH, but each slot also carries a clInternalGain: occupied hours get vMax
        ' and the others get vMIN. There is no Resume Next here, so a dizioOcc missing a "d-h" key
        ' raises an exception.
        Tipo = E_TIPO_CALCOLO.InternalGain
        Presenze.Clear()
        Dim iGOff As New clInternalGain
        iGOff.Qint = vMIN


        Dim iGOn As New clInternalGain
        iGOn.Qint = vMax
        ' Only two objects are created, and AddPresenza stores the one passed in. So all occupied
        ' slots receive iGOn and all unoccupied slots receive iGOff.
        iGOff.Semplice = True
        iGOn.Semplice = True

        Dim Occ As Boolean
        For d As Short = 1 To 7
            For h As Short = 1 To 24
                If dizioOcc IsNot Nothing Then Occ = dizioOcc.Item(String.Concat(d.ToString, "-", h.ToString)) Else Occ = IsOccupato(d, h - 1, Destinazione)
                If Occ Then AddPresenza(d, h, iGOn.Qint, iGOn, Occ) Else AddPresenza(d, h, iGOff.Qint, iGOff, Occ)
            Next
        Next
    End Sub
    ''' Crea internal gain con occupazione costante
    Public Sub CreaInternalGainNew(Valore As Double, Optional dizioOcc As Dictionary(Of String, Double) = Nothing)
        ' Unlike CreaInternalGain, every slot gets the same clInternalGain, and Valore is scaled
        ' by the occupancy fraction from IsOccupatoNew or from dizioOcc, whose values are Doubles
        ' here. The occupancy flag is True whenever the fraction is above 0.
        Tipo = E_TIPO_CALCOLO.InternalGain
        Presenze.Clear()
        Dim iGOn As New clInternalGain
        iGOn.Qint = Valore
        iGOn.Semplice = True
        Dim Occ As Double
        For d As Short = 1 To 7
            For h As Short = 1 To 24
                If dizioOcc IsNot Nothing Then Occ = dizioOcc.Item(d.ToString & "-" & h.ToString) Else Occ = IsOccupatoNew(d, h - 1, Destinazione)
                ' Example with Valore = 100 and Destinazione = Uffici: the Monday slot h = 10 uses
                ' index 9, whose fraction is 0.5, so it stores 50 with occupancy True. Slot h = 8
                ' gives 0 and False.
                AddPresenza(d, h, iGOn.Qint * Occ, iGOn, Occ > 0)
            Next
        Next
    End Sub
    ''' <summary>
    ''' Crea i valori di setback e setpoint per ventilation per background e occupancy
    ''' </summary>
    ''' <param name="vMax">rappresenta il valore in con occupazione, tipicamente si lascia l'oggetto con il settaggio di default per ventilare con 40L persona</param>
    ''' <param name="vMIN">Valore in assenza di occupazione, tipicamente 6 per covid, infisso chiuso (finestra a bocca d'lupo)</param>
    ''' <remarks></remarks>
    Public Sub CreaVentilation(vMax As Double, vMIN As Double, Optional dizioOcc As Dictionary(Of String, Boolean) = Nothing)
        ' Ventilation slots store nAir: vMax when occupied and vMIN otherwise. Each slot gets one
        ' of two clWindows objects marked Semplice.
        Tipo = E_TIPO_CALCOLO.Ventilation
        Presenze.Clear()
        Dim vOff As New clWindows
        vOff.Semplice = True
        vOff.nAir = vMIN 'rateo ventilazione naturale
        Dim vOn As New clWindows
        vOn.Semplice = True
        vOn.nAir = vMax 'rateo ventilazione forzata
        Dim Occ As Boolean
        For d As Short = 1 To 7
            For h As Short = 1 To 24
                If dizioOcc IsNot Nothing Then Occ = dizioOcc.Item(d.ToString & "-" & h.ToString) Else Occ = IsOccupato(d, h - 1, Destinazione)
                If Occ Then AddPresenza(d, h, vOn.nAir, vOn, Occ) Else AddPresenza(d, h, vOff.nAir, vOff, Occ)
            Next
        Next
    End Sub
    ''' <summary>
    ''' Crea i valori di set point e set back di umidita' con occupancy e senza
    ''' </summary>
    ''' <param name="vMax">valore in kg per secondo</param>
    ''' <param name="vMIN">valore in kg per secondo</param>
    ''' <remarks></remarks>
    Public Sub CreaMoisture(vMax As Double, vMIN As Double, Optional dizioOcc As Dictionary(Of String, Boolean) = Nothing)
        ' Moisture slots store Gint: vMax when occupied and vMIN otherwise, with the matching
        ' clMoisture attached.
        Tipo = E_TIPO_CALCOLO.Moisture
        Presenze.Clear()
        Dim mOff As New clMoisture
        mOff.Gint = vMIN

        Dim mOn As New clMoisture
        mOn.Gint = vMax

        Dim Occ As Boolean
        For d As Short = 1 To 7
            For h As Short = 1 To 24
                If dizioOcc IsNot Nothing Then Occ = dizioOcc.Item(d.ToString & "-" & h.ToString) Else Occ = IsOccupato(d, h - 1, Destinazione)
                If Occ Then AddPresenza(d, h, mOn.Gint, mOn, Occ) Else AddPresenza(d, h, mOff.Gint, mOff, Occ)
            Next
        Next
    End Sub
    ''' <summary>
    ''' aggiunge valori di immissione aria per raffrescamento/ riscaldamento
    ''' </summary>
    ''' <param name="tMax">valore massimo colpo di picca</param>
    ''' <param name="tMin">valore minino colpo di picca</param>
    ''' <param name="dizioOcc">dizionario oraio per calcolare le occupazioni al variare delle destinazioni d'uso</param>
    ''' <remarks></remarks>
    Public Sub CreaInletAirTemp(tMax As Double, tMin As Double, Optional dizioOcc As Dictionary(Of String, Boolean) = Nothing)
        ' Inlet air slots store TInl: tMax when occupied and tMin otherwise. The constructor
        ' passes 999 for both, so occupancy then changes only the stored flag.
        Tipo = E_TIPO_CALCOLO.TemperaturaImmissioneAria
        Presenze.Clear()
        Dim tOff As New clInletAirTemp
        tOff.TInl = tMin

        Dim tOn As New clInletAirTemp
        tOn.TInl = tMax

        Dim Occ As Boolean
        For d As Short = 1 To 7
            For h As Short = 1 To 24
                If dizioOcc IsNot Nothing Then Occ = dizioOcc.Item(d.ToString & "-" & h.ToString) Else Occ = IsOccupato(d, h - 1, Destinazione)
                If Occ Then AddPresenza(d, h, tOn.TInl, tOn, Occ) Else AddPresenza(d, h, tOff.TInl, tOff, Occ)
            Next
        Next
    End Sub
    ''' <summary>
    ''' restituisce un riferimento ad un oggetto clSchedulingPresenza 
    ''' </summary>
    ''' <param name="d">numero del giorno che si vuole interrogare</param>
    ''' <param name="h">numero dell'ora che si vuole interrogare</param>
    ''' <returns>restituisce null se l'oggetto non esiste</returns>
    ''' <remarks></remarks>
    Public Function Presenza(d As Integer, h As Integer) As clSchedulingPresenza
        ' Linear scan that returns the first entry for day d and hour h, or Nothing. Copia relies
        ' on that Nothing to skip slots.
        On Error Resume Next
        For i As Integer = 0 To Presenze.Count - 1
            If Presenze(i).Giorno = d Then
                If Presenze(i).Ora = h Then
                    Return Presenze(i)
                End If
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' restituisce valore minu e valore max presente nell'oggetto
    ''' </summary>
    ''' <param name="max">valore max</param>
    ''' <param name="min">valore min</param>
    ''' <remarks></remarks>
    Public Sub GetMaxMin(ByRef max As Double, ByRef min As Double)
        ' With an empty list both outputs stay 0. Otherwise the loop starts from the extreme
        ' Double values, so the first entry sets both. Example: values 18 and 20 give max 20 and
        ' min 18.
        On Error Resume Next
        max = 0
        min = 0
        If Presenze.Count > 0 Then
            max = Double.MinValue
            min = Double.MaxValue
            For i As Integer = 0 To Presenze.Count - 1
                max = Math.Max(Presenze(i).Valore, max)
                min = Math.Min(Presenze(i).Valore, min)
            Next
        End If
    End Sub
    '''<summary>Restituisce il valore passato per riferimento e True se e' Heat (maggiore di zero), False e valore Zero altrimenti</summary>
    Public Function Occupancy(d As Integer, h As Integer, ByRef v As Double) As Boolean
        ' Looks up slot (d, h) and returns True with its value in v. It returns False and leaves v
        ' unchanged when a list of another size has no such slot.
        On Error Resume Next
        Dim indice As Integer

        If Presenze.Count = 168 Then
            ' With the full 168-entry grid no search is done. For example, d = 2, h = 1 maps to
            ' index 24, the first hour of the second day.
            indice = (d - 1) * 24 + (h - 1)
            v = Presenze(indice).Valore
            Return True
        Else
            For i As Integer = 0 To Presenze.Count - 1

                If Presenze(i).Giorno = d AndAlso Presenze(i).Ora = h Then
                    v = Presenze(i).Valore

                    Return True
                End If
            Next
        End If


        Return False
    End Function
    ''' <summary>
    ''' Restituisce il valore del parametro alla giornata e ora specificata, se il parametro non e' previsto per quella ora restituisce 0.0
    ''' </summary>
    ''' <param name="d">giorno della settimana, valore da 1 a 7</param>
    ''' <param name="h">ora, valore da 1 a 24</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Value(d As Integer, h As Integer) As Double
        ' Same lookup as Occupancy, but it returns the value directly, and 0.0 when Presenze is
        ' Nothing or the slot is absent.
        On Error Resume Next
        If Presenze Is Nothing Then Return 0.0

        Dim indice As Integer

        ' The index shortcut is valid only for the day-major grid the Crea* methods build. A list
        ' of 168 entries in another order would return a different slot.
        If Presenze.Count = 168 Then
            indice = (d - 1) * 24 + (h - 1)
            Return Presenze(indice).Valore
        Else
            For i As Integer = 0 To Presenze.Count - 1
                If Presenze(i).Giorno = d AndAlso Presenze(i).Ora = h Then
                    Return Presenze(i).Valore
                End If
            Next
        End If
        Return 0.0
    End Function
    ''' <summary>
    ''' Restituisce -1 se questo time step e' con occupazione altrimenti 0.0
    ''' </summary>
    ''' <param name="d">giorno della settimana, valore da 1 a 7</param>
    ''' <param name="h">ora, valore da 1 a 24</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Presente(d As Integer, h As Integer) As Double
        ' Returns CInt of the stored occupancy flag as a Double. VB converts True to -1, so an
        ' occupied slot gives -1.0, and an unoccupied or absent slot gives 0.0.
        On Error Resume Next
        If Presenze Is Nothing Then Return 0.0

        Dim indice As Integer

        If Presenze.Count = 168 Then
            indice = (d - 1) * 24 + (h - 1)
            Return CInt(Presenze(indice).occupancy)
        Else
            For i As Integer = 0 To Presenze.Count - 1
                If Presenze(i).Giorno = d AndAlso Presenze(i).Ora = h Then
                    Return CInt(Presenze(i).occupancy)
                End If
            Next
        End If
        Return 0.0
    End Function
    ''' <summary>
    ''' Sets the occupancy flag of slot (d, h). When Presenze is Nothing or the slot is absent,
    ''' nothing changes.
    ''' </summary>
    Public Sub settaPresente(d As Integer, h As Integer, occupancy As Boolean)
        On Error Resume Next
        If Presenze Is Nothing Then Exit Sub

        Dim indice As Integer

        If Presenze.Count = 168 Then
            indice = (d - 1) * 24 + (h - 1)
            Presenze(indice).occupancy = occupancy
        Else
            ' Without Exit For, every entry matching (d, h) is updated.
            For i As Integer = 0 To Presenze.Count - 1
                If Presenze(i).Giorno = d AndAlso Presenze(i).Ora = h Then
                    Presenze(i).occupancy = occupancy
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Aggiunge o modifica i valore associato ad un giorno e ora all'interno dell'oggetto clSchedulingCalcolo
    ''' </summary>
    ''' <param name="d">rappresenta il giorno a cui fa riferimento questo valore</param>
    ''' <param name="h">rappresenta l'ora a cui fa riferimento questo valore</param>
    ''' <param name="v">rappresenta il valore</param>
    ''' <remarks></remarks>
    Public Sub AddPresenza(d As Integer, h As Integer, v As Double, Optional occupancy As Boolean = False)
        ' Sets the value of slot (d, h), creating it if absent. An existing slot keeps its
        ' occupancy flag; the optional flag is stored only on a newly created entry.
        On Error Resume Next
        Dim p As clSchedulingPresenza
        Dim indice As Integer

        ' With 168 entries the slot is taken to be at its day-major index and only Valore is
        ' written, so this overload never grows a full grid.
        If Presenze.Count = 168 Then
            indice = (d - 1) * 24 + (h - 1)
            Presenze(indice).Valore = v
            Exit Sub
        Else
            For i As Integer = 0 To Presenze.Count - 1
                If Presenze(i).Giorno = d AndAlso Presenze(i).Ora = h Then
                    Presenze(i).Valore = v

                    Exit Sub
                End If
            Next
        End If

        ' New entries are appended at the end, so calls made in day-major order keep the order the
        ' index shortcut expects.
        p = New clSchedulingPresenza
        p.Ora = h
        p.Giorno = d
        p.Valore = v
        p.occupancy = occupancy
        Presenze.Add(p)
    End Sub
    ''' <summary>
    ''' Aggiunge o modifica i valore associato ad un giorno e ora all'interno dell'oggetto clSchedulingCalcolo
    ''' </summary>
    ''' <param name="d">rappresenta il giorno a cui fa riferimento questo valore</param>
    ''' <param name="h">rappresenta l'ora a cui fa riferimento questo valore</param>
    ''' <param name="v">rappresenta il valore</param>
    ''' <param name="internalGain">rappresenta l'oggetto clInternalGain che contiene i valori di Qspot, Qback</param>
    ''' <remarks></remarks>
    Public Sub AddPresenza(d As Integer, h As Integer, v As Double, internalGain As clInternalGain, Optional occupancy As Boolean = False)
        ' Overload that also attaches a clInternalGain. It always searches linearly, even with 168
        ' entries. An existing slot gets the new value and object but keeps its occupancy flag.
        On Error Resume Next
        Dim p As clSchedulingPresenza
        For i As Integer = 0 To Presenze.Count - 1
            If Presenze(i).Giorno = d Then
                If Presenze(i).Ora = h Then
                    Presenze(i).Valore = v
                    Presenze(i).InternalGain = internalGain
                    Exit Sub
                End If
            End If
        Next
        p = New clSchedulingPresenza
        p.Ora = h
        p.Giorno = d
        p.Valore = v
        p.InternalGain = internalGain
        p.occupancy = occupancy
        Presenze.Add(p)
    End Sub
    ''' <summary>
    ''' Aggiunge o modifica i valore associato ad un giorno e ora all'interno dell'oggetto clSchedulingCalcolo
    ''' </summary>
    ''' <param name="d">rappresenta il giorno a cui fa riferimento questo valore</param>
    ''' <param name="h">rappresenta l'ora a cui fa riferimento questo valore</param>
    ''' <param name="v">rappresenta il valore</param>
    ''' <param name="moisture">rappresenta l'oggetto clMoisture che contiene i valori dei d0, gint</param>
    ''' <remarks></remarks>
    Public Sub AddPresenza(d As Integer, h As Integer, v As Double, moisture As clMoisture, Optional occupancy As Boolean = False)
        ' Moisture overload, used by CreaMoisture, with the same search-then-append behaviour and
        ' the same handling of the occupancy flag.
        On Error Resume Next
        Dim p As clSchedulingPresenza
        For i As Integer = 0 To Presenze.Count - 1
            If Presenze(i).Giorno = d Then
                If Presenze(i).Ora = h Then
                    Presenze(i).Valore = v
                    Presenze(i).Moisture = moisture
                    Exit Sub
                End If
            End If
        Next
        p = New clSchedulingPresenza
        p.Ora = h
        p.Giorno = d
        p.Valore = v
        p.Moisture = moisture
        p.occupancy = occupancy
        Presenze.Add(p)
    End Sub
    ''' <summary>
    ''' Aggiunge o modifica i valore associato ad un giorno e ora all'interno dell'oggetto clSchedulingCalcolo
    ''' </summary>
    ''' <param name="d">rappresenta il giorno a cui fa riferimento questo valore</param>
    ''' <param name="h">rappresenta l'ora a cui fa riferimento questo valore</param>
    ''' <param name="v">rappresenta il valore</param>
    ''' <param name="windows">rappresenta l'oggetto clVentilation che contiene la geometria dell'infisso</param>
    ''' <remarks></remarks>
    Public Sub AddPresenza(d As Integer, h As Integer, v As Double, windows As clWindows, Optional occupancy As Boolean = False)
        ' Windows overload, used by CreaVentilation, with the same search-then-append behaviour.
        On Error Resume Next
        Dim p As clSchedulingPresenza
        For i As Integer = 0 To Presenze.Count - 1
            If Presenze(i).Giorno = d Then
                If Presenze(i).Ora = h Then
                    Presenze(i).Valore = v
                    Presenze(i).Windows = windows
                    Exit Sub
                End If
            End If
        Next
        p = New clSchedulingPresenza
        p.Ora = h
        p.Giorno = d
        p.Valore = v
        p.Windows = windows
        p.occupancy = occupancy
        Presenze.Add(p)
    End Sub
    ''' <summary>
    ''' Aggiunge o modifica i valore associato ad un giorno e ora all'interno dell'oggetto clSchedulingCalcolo
    ''' </summary>
    ''' <param name="d">rappresenta il giorno a cui fa riferimento questo valore</param>
    ''' <param name="h">rappresenta l'ora a cui fa riferimento questo valore</param>
    ''' <param name="v">rappresenta il valore</param>
    ''' <param name="InletAirTemp">rappresenta l'oggetto clInletAirTemp per le temperature di immissione aria</param>
    ''' <remarks></remarks>
    Public Sub AddPresenza(d As Integer, h As Integer, v As Double, InletAirTemp As clInletAirTemp, Optional occupancy As Boolean = False)
        ' Inlet air overload, used by CreaInletAirTemp, with the same search-then-append
        ' behaviour.
        On Error Resume Next
        Dim p As clSchedulingPresenza
        For i As Integer = 0 To Presenze.Count - 1
            If Presenze(i).Giorno = d Then
                If Presenze(i).Ora = h Then
                    Presenze(i).Valore = v
                    Presenze(i).InletAirTemp = InletAirTemp
                    Exit Sub
                End If
            End If
        Next
        p = New clSchedulingPresenza
        p.Ora = h
        p.Giorno = d
        p.Valore = v
        p.InletAirTemp = InletAirTemp
        p.occupancy = occupancy
        Presenze.Add(p)
    End Sub
    ''' <summary>
    ''' Rimuove dall'oggetto Presenze il giorno e ora specificati
    ''' </summary>
    ''' <param name="d">rappresenta il giorno</param>
    ''' <param name="h">rappresenta l'ora</param>
    ''' <remarks></remarks>
    Public Sub DeletePresenza(d As Integer, h As Integer)
        ' Removes the first entry for (d, h). Once a full grid loses an entry, the count drops
        ' below 168, so later lookups switch from the index shortcut to the linear search.
        On Error Resume Next

        For i As Integer = 0 To Presenze.Count - 1
            If Presenze(i).Giorno = d AndAlso Presenze(i).Ora = h Then
                Presenze.RemoveAt(i)
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Duplica l'intero oggetto
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        ' Deep copy made by serializing the whole object graph with BinaryFormatter into memory
        ' and reading it back. Every object reachable from Presenze must therefore be marked
        ' serializable.
        On Error Resume Next
        Dim strm As New MemoryStream()
        Dim bf As New BinaryFormatter()
        bf.Serialize(strm, Me)
        ' The stream is rewound to its start before Deserialize; otherwise reading would begin at
        ' the end of what was just written.
        strm.Seek(0, SeekOrigin.Begin)
        Dim f As clSchedulingCalcolo
        f = DirectCast(bf.Deserialize(strm), clSchedulingCalcolo)
        strm.Close()
        Return f
    End Function

    ''' <summary>
    ''' Returning Nothing is the usual IXmlSerializable choice when no schema is supplied.
    ''' </summary>
    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function

    ''' <summary>
    ''' Reads the calx element that WriteXml writes, or the older cal layout. With any other current
    ''' element name nothing is read and the object keeps its values. The reader is expected to
    ''' stand on that start element.
    ''' </summary>
    Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        On Error Resume Next
        Dim nome As String = ""
        If reader.Name = "cal" OrElse reader.Name = "calx" Then
            nome = reader.Name
            Dim xtended As Boolean = reader.Name = "calx"
            Name = reader.GetAttribute("n")
            GUID = reader.GetAttribute("g")
            ' MoveToAttribute moves the reader onto the attribute, which is why MoveToElement is
            ' called further down before the child elements are read.
            If reader.MoveToAttribute("t") Then
                Note = reader.GetAttribute("t")
            End If

            ' The integer attributes c and ti are converted back to the enums by their numeric
            ' value.
            Cadenza = CInt(reader.GetAttribute("c"))
            Tipo = CInt(reader.GetAttribute("ti"))
            Dim test As String = ""
            TauON = 0
            If reader.MoveToAttribute("t1") Then
                test = reader.GetAttribute("t1")
                ' Val parses with a period as decimal separator regardless of culture, matching
                ' the Str output that WriteXml uses.
                If test <> "" Then TauON = Val(test)
            End If
            test = ""
            TauOFF = 0
            If reader.MoveToAttribute("t2") Then
                test = reader.GetAttribute("t2")
                If test <> "" Then TauOFF = Val(test)
            End If
            test = ""
            CalcoloAutomaticoTau = False
            If reader.MoveToAttribute("t3") Then
                test = reader.GetAttribute("t3")
                ' t3 is written only when True, so an absent t3 leaves CalcoloAutomaticoTau False.
                If test <> "" Then CalcoloAutomaticoTau = CBool(test)
            End If
            If reader.MoveToAttribute("k2") Then IControlloMin = Val(reader.GetAttribute("k2"))
            test = ""
            ' GetAttribute returns Nothing for a missing attribute, and VB's <> treats Nothing as
            ' an empty string. So a missing k3 makes IControlloMax equal to IControlloMin, and a
            ' missing k4 gives 1.
            test = reader.GetAttribute("k3")
            If test <> "" Then
                IControlloMax = Val(test)
            Else
                IControlloMax = IControlloMin
            End If
            test = ""
            test = reader.GetAttribute("k4")
            If test <> "" Then
                IControlloH = CInt(test)
            Else
                IControlloH = 1
            End If
            test = ""
            ' k5 holds the control mode directly. Without k5, the Boolean attribute k1 decides:
            ' True gives Utente and False gives Orario.
            test = reader.GetAttribute("k5")
            If test <> "" Then
                Controllo = CInt(test)
            Else
                Dim k1 As Boolean = CBool(reader.GetAttribute("k1"))
                Controllo = IIf(k1, E_TIPO_CONTROLLO.Utente, E_TIPO_CONTROLLO.Orario)
            End If
            ' np counts child elements. In calx each child is an x run covering several hours; in
            ' cal each child is one entry. Any previous Presenze content is discarded below.
            Dim np As Integer = CInt(reader.GetAttribute("np"))

            If np > 0 Then
                Presenze = New List(Of clSchedulingPresenza)
            Else
                ' np = 0 leaves Presenze as an empty list. Value and Presente then
                ' return 0, and WriteXml writes np = 0 again.
                Presenze = New List(Of clSchedulingPresenza)
            End If

            ' After the MoveToAttribute calls the reader may still sit on an attribute.
            ' MoveToElement returns it to the element so ReadStartElement can consume it.
            If reader.NodeType = XmlNodeType.Attribute Then
                reader.MoveToElement()
            End If

            If reader.NodeType = XmlNodeType.Element Then reader.ReadStartElement(nome)

            ' Each x child carries hours da to a and one encoded entry, which is added once per
            ' hour with Ora set. So da = 1, a = 24 with np = 1 rebuilds 24 entries. A child not
            ' named x adds nothing in that iteration.
            If xtended Then
                Dim daOra, aOra As Integer
                For j As Integer = 1 To np
                    Dim p As New clSchedulingPresenza
                    If reader.Name = "x" Then
                        daOra = CInt(reader.GetAttribute("da"))
                        aOra = CInt(reader.GetAttribute("a"))
                        reader.ReadStartElement("x")
                        p.ReadXml(reader)
                        reader.ReadEndElement()
                        For h As Integer = daOra To aOra
                            p.Ora = h
                            Me.Presenze.Add(p)
                            ' The Clone result is taken after each Add, so the next Ora assignment
                            ' goes to that object rather than to the entry just stored.
                            p = CType(p.Clone, clSchedulingPresenza)
                        Next

                    End If
                Next
            Else
                ' Older cal layout: np consecutive entries, each read by
                ' clSchedulingPresenza.ReadXml and appended in file order.
                For j As Integer = 1 To np
                    Dim p As New clSchedulingPresenza
                    p.ReadXml(reader)
                    Presenze.Add(p)
                Next
            End If

            ' The closing tag is consumed only when the reader actually stands on it, leaving the
            ' caller positioned after this element.
            If reader.Name = nome AndAlso reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement() ' chiude su classe
        End If
    End Sub

    ''' <summary>
    ''' Always writes the calx layout: scalar settings as short attributes, then Presenze compressed
    ''' into runs. Zero values of TauON, TauOFF, IControlloMax and IControlloH are omitted, and
    ''' ReadXml substitutes its own defaults for them.
    ''' </summary>
    Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next
        writer.WriteStartElement("calx")
        writer.WriteAttributeString("n", Name)
        writer.WriteAttributeString("g", GUID)
        If Note <> "" Then writer.WriteAttributeString("t", Note)
        ' Enums are written as integers, which ReadXml converts back with CInt.
        writer.WriteAttributeString("c", CInt(Cadenza))
        writer.WriteAttributeString("ti", CInt(Tipo))
        ' The Then branch is empty: a zero TauON is not written, and ReadXml resets TauON to 0
        ' when t1 is absent.
        If TauON = 0 Then
        Else
            writer.WriteAttributeString("t1", Str(TauON).Trim)
        End If
        If TauOFF = 0 Then
        Else
            writer.WriteAttributeString("t2", Str(TauOFF).Trim)
        End If

        If CalcoloAutomaticoTau Then
            writer.WriteAttributeString("t3", CalcoloAutomaticoTau)
        End If

        ' k2 is always written, even when zero, because ReadXml derives a missing k3 from
        ' IControlloMin.
        If IControlloMin = 0 Then
            writer.WriteAttributeString("k2", "0")
        Else
            writer.WriteAttributeString("k2", Str(IControlloMin).Trim)
        End If

        If IControlloMax = 0 Then
        Else
            writer.WriteAttributeString("k3", Str(IControlloMax).Trim)
        End If


        If IControlloH <> 0 Then
            writer.WriteAttributeString("k4", Str(IControlloH).Trim)
        End If

        ' Writing k5 every time means files produced here never need the k1 path in ReadXml.
        writer.WriteAttributeString("k5", CInt(Controllo))
        ' Nothing or an empty list is written as np = 0 with no children.
        If Me.Presenze Is Nothing OrElse Me.Presenze.Count = 0 Then
            writer.WriteAttributeString("np", "0")
        Else
            ' condensa
            Dim pp As New List(Of List(Of clSchedulingPresenza))
            Dim cur As clSchedulingPresenza
            cur = Presenze(0)
            pp.Add(New List(Of clSchedulingPresenza))
            pp.Item(pp.Count - 1).Add(cur)
            Dim i As Integer = 1
            Do
                ' The comparison is made against the run's first entry, cur, not against the
                ' previous entry.
                If Not cur.Equals(Presenze(i)) Then
                    cur = Presenze(i)
                    pp.Add(New List(Of clSchedulingPresenza))
                End If
                pp.Item(pp.Count - 1).Add(Presenze(i))
                i += 1
            Loop While i < Presenze.Count

            ' np is the number of runs, which is how many x children follow and how many
            ' iterations ReadXml makes.
            writer.WriteAttributeString("np", pp.Count.ToString)

            Dim da, a As Integer
            For i = 0 To pp.Count - 1
                da = 0
                a = 0
                For j = 0 To pp.Item(i).Count - 1
                    ' da takes the Ora of the run's first entry; the da = 0 test works because
                    ' hours start at 1. a takes the Ora of the last entry. For example, a run of
                    ' hours 1 to 6 gives da = 1, a = 6, and ReadXml rebuilds every hour from da to
                    ' a.
                    If da = 0 Then da = pp.Item(i).Item(j).Ora
                    a = pp.Item(i).Item(j).Ora
                Next

                writer.WriteStartElement("x")
                writer.WriteAttributeString("da", da.ToString)
                writer.WriteAttributeString("a", a.ToString)
                ' Only the first entry of each run is written; ReadXml reproduces it for every
                ' hour of the range.
                pp.Item(i).Item(0).WriteXml(writer)
                writer.WriteEndElement()
            Next

        End If
        ' Closes calx after all of its x children have been written.
        writer.WriteEndElement()
    End Sub

#Region "Codice condiviso da Servizi e Melledor"

    ''' <summary>
    ''' Fills a printed table with the schedule grid, one row per day and one column per hour,
    ''' writing Value(d, h) as text.
    ''' </summary>
    Public Sub SostituisciCampi_Stampa(ByRef txText As TXTextControl.TextControl, ByRef tabella As TXTextControl.Table)
        On Error Resume Next
        If txText Is Nothing OrElse tabella Is Nothing Then Exit Sub
        ' Row 1 is not written, so day 1 goes to row 2 and day 7 to row 8.
        Dim nRow As Integer = 2
        For d As Short = 1 To 7
            For h As Short = 1 To 24

                ' Hour h goes to column h + 1, so hour 1 fills column 2 and hour 24 fills column
                ' 25, leaving column 1 untouched.
                Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRow, h + 1, CStr(Value(d, h)))
                ' Centers the paragraph at the current selection after each cell is written.
                txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
            Next
            nRow += 1
        Next
    End Sub
#End Region

End Class
End Namespace

' Holds one hourly climate record and the shared routines that create, check and persist series of
' such records. The record fields are the date parts, outdoor air temperature, wind, humidity,
' irradiance on four vertical orientations and the horizontal with their direct parts, and the sun
' angles. TrasformaDaEPW, TrasformaDaCSV, TrasformaDaCSV_old and TrasformaDaTERMOLOG read an
' hourly source file and pass each hour through irradiazioneBetaGamma2 once per orientation. They
' then write a semicolon file whose column layout LoadData reads back into records, and most of
' them also fill a Comune with annual and monthly statistics. The solar helpers (Declinazione,
' AngoloOrario, SinAlpha_sol, CosTeta_sol_ic, RipartisciDirettaDiffusa) supply the geometry and
' the direct/diffuse split. checkData and checkData_DayByDay validate hourly continuity, while
' ReadXml/WriteXml and salvaBinario/caricaBinario persist records in matching formats.
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports System.Xml
Imports System.Xml.Schema
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti

Namespace EN_ISO_DIS_52016
''' <summary>
''' Records come from LoadData, ReadXml or caricaBinario. Clone gives the three I_sol_*_All
''' dictionaries new instances, but neither WriteXml nor salvaBinario stores them.
''' </summary>
<Serializable()>
Public Class clEN_ISO_DIS_52016_Climate
    Implements ICloneable
    Implements IXmlSerializable

    ''' <summary>
    ''' Calendar month 1 to 12. Together with year, monthday and hour it builds Data.
    ''' </summary>
    Public Property month As Integer
    ''' <summary>
    ''' Day of the month, read from column 2 of the converted file.
    ''' </summary>
    Public Property monthday As Integer
    ''' <summary>
    ''' Weekday number from column 4: each converter writes 1 for Monday through 7 for Sunday,
    ''' mapping DayOfWeek.Sunday (0) to 7.
    ''' </summary>
    Public Property day As Integer
    ''' <summary>
    ''' Hour index 1 to 24. The converters shift files whose hours start at 0 up by one, and Data
    ''' turns hour 1 into 00:00.
    ''' </summary>
    Public Property hour As Integer
    ''' <summary>
    ''' Week counter from column 3. TrasformaDaCSV and TrasformaDaTERMOLOG use the calendar week
    ''' (FirstFourDayWeek, Monday first), while TrasformaDaEPW counts Monday-started weeks from 1.
    ''' </summary>
    Public Property week As Integer
    Public Property year As Integer
        Set(value As Integer)
            pyear = value
        End Set
        Get
            Return pyear
        End Get
    End Property
    ''' <summary>
    ''' Outdoor air temperature in °C, column 6 of the converted file.
    ''' </summary>
    Public Property tetae_air As Double
    ''' <summary>
    ''' Column 18 of the converted file. TrasformaDaEPW fills it from EPW field 21 (wind speed), and
    ''' the CSV imports fill it from their own wind column.
    ''' </summary>
    Public Property vw As Double
    ''' <summary>
    ''' Column 17: the humidity ratio in g/kg that CalcolaUmiditàAria returns, or the "h specifica"
    ''' value of a user CSV.
    ''' </summary>
    Public Property H As Double
        Set(value As Double)
            pH = value
        End Set
        Get
            Return pH
        End Get
    End Property
    ''' <summary>
    ''' Filled by LoadData only from 24-column files (columns 21 to 23). Otherwise it comes from XML
    ''' attributes i6d to i8d or the binary layout.
    ''' </summary>
    Public Property I_sol As Double
    Public Property I_sol_Dir As Double
    Public Property I_sol_Dif As Double
    ''' <summary>
    ''' Total irradiance on a vertical north-facing surface, from the call with gamma_ic 180 and
    ''' beta_ic 90. E, S and W use gamma_ic 90, 0 and -90, and I_sol_H uses beta_ic 0.
    ''' </summary>
    Public Property I_sol_N As Double
    Public Property I_sol_S As Double
    Public Property I_sol_E As Double
    Public Property I_sol_W As Double
    Public Property I_sol_H As Double

    ''' <summary>
    ''' Direct part of the matching total. The converters write total × alfadiretta, or for 12-field
    ''' CSVs beam irradiance × positive incidence cosine, right after each total.
    ''' </summary>
    Public Property I_sol_N_Dir As Double
    Public Property I_sol_S_Dir As Double
    Public Property I_sol_E_Dir As Double
    Public Property I_sol_W_Dir As Double
    Public Property I_sol_H_Dir As Double
    ''' <summary>
    ''' Per-key irradiance maps that no method here fills. Only Clone touches them, giving the copy
    ''' separate dictionaries.
    ''' </summary>
    Public Property I_sol_All As Dictionary(Of String, Double)
    Public Property I_sol_dir_All As Dictionary(Of String, Double)
    Public Property I_sol_dif_All As Dictionary(Of String, Double)
    ''' <summary>
    ''' Solar altitude in radians, column 19 of the converted file.
    ''' </summary>
    Public Property Alfa As Double
    ''' <summary>
    ''' Solar azimuth in radians from the quadrant rule of irradiazioneBetaGamma2 and PhiSole. It
    ''' can be negative, which is why WriteXml writes it whenever it is nonzero.
    ''' </summary>
    Public Property Fi As Double
    ''' <summary>
    ''' Share of the total irradiance that is direct, 0 to 1. LoadData never sets it, so only
    ''' ReadXml and caricaBinario fill it.
    ''' </summary>
    Public Property AlfaDiretta As Double
    ''' <summary>
    ''' Within this class the flag is only carried through XML attribute "tt" and the last byte of
    ''' the binary layout.
    ''' </summary>
    Public Property Tailored As Boolean

    Private pyear As Integer
    Private pH As Double

    ''' <summary>
    ''' Timestamp at the start of the record's hour. Hour 1 maps to 00:00 and hour 24 to 23:00 of
    ''' the same day, and an hour of 0 or above 24 makes the DateTime constructor throw.
    ''' </summary>
    Public ReadOnly Property Data As Date
        Get
            Return New DateTime(year, month, monthday, hour - 1, 0, 0)
        End Get
    End Property

    ''' <summary>
    ''' Reads a file written by the converters back into records, one per line, mapping the fixed
    ''' column positions onto properties. It returns Nothing if the file is missing or if the first
    ''' line does not have 21 or 24 fields, because elenco is only created after that check.
    ''' </summary>
    Public Shared Function LoadData(csvFile As String) As List(Of clEN_ISO_DIS_52016_Climate)
        ' Any runtime error skips only the failing statement. A bad row therefore leaves defaults
        ' in that record instead of stopping the load.
        On Error Resume Next
        If Not File.Exists(csvFile) Then Return Nothing
        Dim fileReader As Integer
        fileReader = FreeFile()
        FileOpen(fileReader, csvFile, OpenMode.Input)
        Dim stringa As String
        ' The first line serves both as the format probe and, since the converters write no
        ' header, as the first record. The loop reuses it for indice 0 instead of reading again.
        stringa = LineInput(fileReader)
        Dim lineSplit() As String
        lineSplit = Split(stringa, ";")
        Dim elenco As List(Of clEN_ISO_DIS_52016_Climate)
        Dim indice As Integer
        ' 21 fields is the layout of TrasformaDaCSV_old, and 24 adds the three global, direct and
        ' diffuse columns written by the other converters.
        If lineSplit.Length = 21 Or lineSplit.Length = 24 Then
            elenco = New List(Of clEN_ISO_DIS_52016_Climate)
            ' EOF is tested before each further read, so a file with only one line yields an empty
            ' list rather than one record.
            Do While Not EOF(fileReader) = True
                ' Skips the read for the first pass so the already-read first line is parsed as
                ' record 0.
                If indice > 0 Then
                    stringa = LineInput(fileReader)
                End If
                lineSplit = Split(stringa, ";")
                elenco.Add(New clEN_ISO_DIS_52016_Climate)
                ' Column order mirrors the writers: date parts 0-5, then temperature, then
                ' total/direct pairs for N, E, S, W and H in columns 7-16.
                elenco(indice).year = Val(lineSplit(0))
                elenco(indice).month = Val(lineSplit(1))
                elenco(indice).monthday = Val(lineSplit(2))
                elenco(indice).week = Val(lineSplit(3))
                elenco(indice).day = Val(lineSplit(4))
                elenco(indice).hour = Val(lineSplit(5))
                elenco(indice).tetae_air = Val(lineSplit(6))
                elenco(indice).I_sol_N = Val(lineSplit(7))
                elenco(indice).I_sol_N_Dir = Val(lineSplit(8))
                elenco(indice).I_sol_E = Val(lineSplit(9))
                elenco(indice).I_sol_E_Dir = Val(lineSplit(10))
                elenco(indice).I_sol_S = Val(lineSplit(11))
                elenco(indice).I_sol_S_Dir = Val(lineSplit(12))
                elenco(indice).I_sol_W = Val(lineSplit(13))
                elenco(indice).I_sol_W_Dir = Val(lineSplit(14))
                elenco(indice).I_sol_H = Val(lineSplit(15))
                elenco(indice).I_sol_H_Dir = Val(lineSplit(16))
                elenco(indice).H = Val(lineSplit(17))
                elenco(indice).vw = Val(lineSplit(18))
                elenco(indice).Alfa = Val(lineSplit(19))
                elenco(indice).Fi = Val(lineSplit(20))
                ' Only 24-field rows carry the extra columns. With 21 fields I_sol, I_sol_Dir and
                ' I_sol_Dif stay 0.
                If lineSplit.Length > 21 Then
                    elenco(indice).I_sol = Val(lineSplit(21))
                    elenco(indice).I_sol_Dir = Val(lineSplit(22))
                    elenco(indice).I_sol_Dif = Val(lineSplit(23))
                End If
                indice += 1
            Loop
        End If
        FileClose(fileReader)
        Return elenco
    End Function

    ''' <summary>
    ''' Converts an EPW weather file into the 24-column semicolon file at csvFile and returns a new
    ''' Comune built from its LOCATION row and yearly statistics. Each data row yields the date
    ''' parts, a week counter and weekday, five orientation totals with their direct parts, humidity
    ''' ratio, wind, sun angles and the raw radiation fields. Running minima, maxima and sums are
    ''' collected along the way. If ricalcolaDirettaDiffusa is True, the global horizontal value is
    ''' re-split into direct and diffuse. Otherwise the file's own direct and diffuse values are
    ''' used.
    ''' </summary>
    Public Shared Function TrasformaDaEPW(csvFile As String, csvFileENERGYPLUS As String, riflettanza As Double, Optional ricalcolaDirettaDiffusa As Boolean = False, Optional ByRef progress As DevComponents.DotNetBar.Controls.ProgressBarX = Nothing, Optional anno As Integer = 2010) As TERMOLOG.Archivi.Elementi.Comune
        On Error Resume Next
        Dim canc As Integer
        Dim fileReader As Integer
        Dim hdr As Integer
        Dim stringa As String
        Dim linesplit() As String
        Dim irr As Double
        Dim irrig As Double
        Dim ore As Integer
        Dim giorno1 As Integer
        If progress IsNot Nothing Then
            ' PerformStep fires once every Step lines. For a Maximum of 8760 that gives roughly
            ' 100 steps over a year-long file, and the floor of 1 keeps short bars moving.
            progress.Step = progress.Maximum / 100
            If progress.Step < 1 Then progress.Step = 1
        End If
        fileReader = FreeFile()
        FileOpen(fileReader, csvFileENERGYPLUS, OpenMode.Input)
        Dim day As Integer
        Dim month As Integer
        Dim illu As Double
        Dim diffusa As Double

        Dim Alfa As Double
        Dim Cerfalonia As Double
        Dim Til As Double
        Dim altezza_sole As Double
        Dim coseno_teta As Double

        Dim giorno_settimana As Integer
        Dim giornoData As DayOfWeek
        Dim g_tempo As Integer = 1
        Dim g_offset As Integer = -1
        Dim newstring As New StringBuilder
        ' The target is deleted up front. A run that fails midway therefore leaves no stale
        ' output, and WriteAllText later creates the file afresh.
        If File.Exists(csvFile) Then File.Delete(csvFile)
        Dim giorno_prec As Integer
        Dim temp_attuale As Double
        Dim val_Pressione As Double
        Dim val_UmiditàRelativa As Double
        Dim val_nubi As Double
        Dim ds As String
        Dim country As String
        Dim nstate As String
        Dim lat As Double
        Dim [long] As Double
        Dim timezone As Double
        Dim elevation As Double
        Dim velvento_media As Double
        Dim contatore As Double
        Dim useRiflettanzaMensile As Boolean
        ' Sentinel starting values make the first temperature replace both the maximum and the
        ' minimum.
        Dim tMin As Double = Double.MaxValue
        Dim tMax As Double = Double.MinValue
        Dim TGiornalieri As New List(Of Double)

        Dim pressione_vapore As Double
        ' Arrays have slots 0 to 12 and are indexed by month number, so slot 0 is never written
        ' and the final loop runs from 1 to 12.
        Dim temperatura_media_mensile(12) As Double
        Dim pressione_vapore_media_mensile(12) As Double
        Dim contatore_mensile(12) As Double
        Dim Irradiazione_diretta_Media_Mensile(12) As Double
        Dim Irradiazione_diffusa_Media_Mensile(12) As Double
        Dim Tgiornaliero_orizzontale_min(12) As Double
        Dim Tgiornaliero_orizzontale_max(12) As Double
        Dim codifica As UTF8Encoding
        Dim indFirstCrossMidnightStep As Integer
        ' Per-month maximum and minimum start at the opposite extremes, so the first hour of a
        ' month sets both.
        For indiceMese As Integer = 0 To 12
            Tgiornaliero_orizzontale_max(indiceMese) = Double.MinValue
            Tgiornaliero_orizzontale_min(indiceMese) = Double.MaxValue
        Next
        newstring.Clear()
        Do While Not EOF(fileReader) = True
            stringa = LineInput(fileReader)
            ' EPW rows are comma separated. Header rows start with a keyword, data rows with the
            ' year.
            linesplit = Split(stringa, ",")
            If progress IsNot Nothing Then
                canc += 1
                If canc = progress.Step Then
                    progress.PerformStep()
                    canc = 0
                End If
            End If
            ' Every non-numeric first field marks a header row, and only LOCATION is used. Its
            ' fields 1, 3, 5-9 give name, state code, identifier, latitude, longitude, time zone
            ' and elevation.
            If Not IsNumeric(linesplit(0)) Then
                If linesplit(0) = "LOCATION" Then
                    ds = linesplit(1)
                    country = linesplit(5)
                    nstate = linesplit(3)
                    lat = Val(linesplit(6))
                    [long] = Val(linesplit(7))
                    timezone = Val(linesplit(8))
                    elevation = Val(linesplit(9))
                End If
            Else
                ' g_offset counts the days left in the current week. When it reaches 0 on the
                ' previous day's hour 24, the first row of the new day starts week g_tempo + 1
                ' with 7 days left.
                If g_offset = 0 Then
                    g_tempo = g_tempo + 1
                    g_offset = 7
                End If
                ' The year comes from the first data row and stays fixed for the whole file. Every
                ' output row and every sun-position call uses it.
                If giorno1 = 0 Then
                    giorno1 = Val(linesplit(0))
                End If
                month = Val(linesplit(1))
                day = Val(linesplit(2))
                ore = Val(linesplit(3))
                ' If the file's hours start at 0, hdr becomes 1 the first time and every hour is
                ' shifted to the 1-24 range. EPW hours already run from 1, so normally hdr stays
                ' 0.
                If ore = 0 And hdr = 0 Then hdr = 1
                ore = ore + hdr
                irrig = Val(linesplit(13))
                ' With recalculation off, the global value is zeroed. irradiazioneBetaGamma2 then
                ' skips its own split and uses the file's direct (field 14) and diffuse (field 15)
                ' values.
                If Not ricalcolaDirettaDiffusa Then irrig = 0
                diffusa = Val(linesplit(15))
                illu = Val(linesplit(14))
                ' The first data row fixes the weekday from the real date. Later rows advance it
                ' by one whenever the day of month changes.
                If giorno_settimana = 0 Then
                    giornoData = New DateTime(giorno1, month, day).DayOfWeek
                    If giornoData = 0 Then
                        giorno_settimana = 7
                    Else
                        giorno_settimana = giornoData
                    End If
                    ' Days remaining in the first week including today. A year starting on a
                    ' Friday (5) gives 7 - 4 = 3, so Friday, Saturday and Sunday form week 1.
                    If g_offset = -1 Then g_offset = 7 - (giorno_settimana - 1)
                Else
                    If day <> giorno_prec Then
                        giorno_settimana = giorno_settimana + 1
                        ' Wraps Sunday (7) back to Monday (1).
                        If giorno_settimana = 8 Then
                            giorno_settimana = 1
                        End If
                    End If
                End If
                giorno_prec = day
                newstring.Append(giorno1.ToString)
                newstring.Append(";")
                newstring.Append(month.ToString)
                newstring.Append(";")
                newstring.Append(day.ToString)
                newstring.Append(";")
                newstring.Append(g_tempo.ToString)
                newstring.Append(";")
                newstring.Append(giorno_settimana.ToString)
                newstring.Append(";")
                newstring.Append(ore.ToString)
                newstring.Append(";")
                temp_attuale = Val(linesplit(6))
                newstring.Append(Str(temp_attuale).Trim)
                newstring.Append(";")
                ' useRiflettanzaMensile is never set in this method, so the riflettanza argument
                ' is used for every hour.
                If useRiflettanzaMensile Then
                    riflettanza = ClGlobal.prog.Albedo_Mensile(month - 1)
                End If

                ' The five calls use gamma_ic 180, 90, 0 and -90 with beta_ic 90 for N, E, S and
                ' W, then 0 and 0 for the horizontal. The ByRef outputs come back as Cerfalonia =
                ' altitude, Til = azimuth, Alfa = direct share, altezza_sole = diffuse and
                ' coseno_teta = direct on that surface.
                irr = irradiazioneBetaGamma2(lat, [long], timezone, giorno1, month, day, ore, irrig, diffusa, illu, riflettanza, 180, 90, Cerfalonia, Til, Alfa, altezza_sole, coseno_teta)
                newstring.Append(Str(irr).Trim)
                newstring.Append(";")
                ' Direct part of this orientation's total, using the direct share Alfa that the
                ' call just returned.
                newstring.Append(Str(irr * Alfa).Trim)
                newstring.Append(";")
                irr = irradiazioneBetaGamma2(lat, [long], timezone, giorno1, month, day, ore, irrig, diffusa, illu, riflettanza, 90, 90, Cerfalonia, Til, Alfa, altezza_sole, coseno_teta)
                newstring.Append(Str(irr).Trim)
                newstring.Append(";")
                newstring.Append(Str(irr * Alfa).Trim)
                newstring.Append(";")
                irr = irradiazioneBetaGamma2(lat, [long], timezone, giorno1, month, day, ore, irrig, diffusa, illu, riflettanza, 0, 90, Cerfalonia, Til, Alfa, altezza_sole, coseno_teta)
                newstring.Append(Str(irr).Trim)
                newstring.Append(";")
                newstring.Append(Str(irr * Alfa).Trim)
                newstring.Append(";")
                irr = irradiazioneBetaGamma2(lat, [long], timezone, giorno1, month, day, ore, irrig, diffusa, illu, riflettanza, -90, 90, Cerfalonia, Til, Alfa, altezza_sole, coseno_teta)
                newstring.Append(Str(irr).Trim)
                newstring.Append(";")
                newstring.Append(Str(irr * Alfa).Trim)
                newstring.Append(";")
                ' The horizontal call comes last. altezza_sole and coseno_teta therefore hold the
                ' horizontal diffuse and direct values when the monthly sums below use them.
                irr = irradiazioneBetaGamma2(lat, [long], timezone, giorno1, month, day, ore, irrig, diffusa, illu, riflettanza, 0, 0, Cerfalonia, Til, Alfa, altezza_sole, coseno_teta)
                newstring.Append(Str(irr).Trim)
                newstring.Append(";")
                newstring.Append(Str(irr * Alfa).Trim)
                newstring.Append(";")
                ' EPW field 8 is relative humidity. CalcolaUmiditàAria turns it, with temperature
                ' and site elevation, into a humidity ratio in g/kg.
                val_UmiditàRelativa = Val(linesplit(8))
                val_Pressione = CalcolaUmiditàAria(temp_attuale, val_UmiditàRelativa, elevation)
                newstring.Append(Str(val_Pressione).Trim)
                newstring.Append(";")
                ' EPW field 21 (wind speed) fills the wind column and is also summed into
                ' velvento_media.
                val_nubi = Val(linesplit(21))
                newstring.Append(Str(val_nubi).Trim)
                newstring.Append(";")
                newstring.Append(Str(Cerfalonia).Trim)
                newstring.Append(";")
                newstring.Append(Str(Til).Trim)
                newstring.Append(";")
                ' These three extra columns make the row 24 fields long, which LoadData reads into
                ' I_sol, I_sol_Dir and I_sol_Dif.
                newstring.Append(Str(irrig).Trim)
                newstring.Append(";")
                newstring.Append(Str(illu).Trim)
                newstring.Append(";")
                newstring.Append(Str(diffusa).Trim)
                newstring.AppendLine()

                ' Per-month range of hourly temperatures over the whole month, not per day. It
                ' feeds DeltaTheta_2013 below.
                Tgiornaliero_orizzontale_max(month) = Math.Max(temp_attuale, Tgiornaliero_orizzontale_max(month))
                Tgiornaliero_orizzontale_min(month) = Math.Min(temp_attuale, Tgiornaliero_orizzontale_min(month))

                If tMax < temp_attuale Then
                    tMax = temp_attuale
                    ' TGiornalieri index of hour 1 on the day of the new maximum, since this hour
                    ' is appended at index Count. A maximum at hour 15 with Count 4334 points back
                    ' to index 4320.
                    indFirstCrossMidnightStep = TGiornalieri.Count - (ore - 1)
                End If
                tMin = Math.Min(tMin, temp_attuale)
                velvento_media += val_nubi
                TGiornalieri.Add(temp_attuale)
                temperatura_media_mensile(month) += temp_attuale
                contatore_mensile(month) += 1
                ' Vapour pressure per hour with one exponential at or above 0 °C and another
                ' below. Both give 610.5 at exactly 0 °C, and the sum is averaged into Pe_2013.
                If temp_attuale >= 0 Then
                    pressione_vapore = 610.5 * Math.Exp((17.269 * temp_attuale) / (237.3 + temp_attuale))
                Else
                    pressione_vapore = 610.5 * Math.Exp((21.875 * temp_attuale) / (265.5 + temp_attuale))
                End If
                pressione_vapore_media_mensile(month) += pressione_vapore
                Irradiazione_diffusa_Media_Mensile(month) += altezza_sole
                Irradiazione_diretta_Media_Mensile(month) += coseno_teta
                contatore += 1
                ' Hour 24 closes a day, so one day of the current week is used up.
                If ore = 24 Then g_offset = g_offset - 1
            End If
        Loop
        ' UTF-8 without a byte order mark.
        codifica = New UTF8Encoding(False)
        My.Computer.FileSystem.WriteAllText(csvFile, newstring.ToString, False, codifica)
        ' In this mode a second copy goes to the archive folder, named after LOCATION field 5.
        If Programma.isLogical Then
            Dim csvFileComune As String
            csvFileComune = Path.Combine(Programma.Folder_Eseguibile_Archivi, country & ".csv")
            My.Computer.FileSystem.WriteAllText(csvFileComune, newstring.ToString, False, codifica)
        End If
        FileClose(fileReader)

        Dim tgiornaliero2 As Double = Double.MaxValue
        ' Minimum over the 24 hours starting at the hour-1 index recorded with the annual maximum,
        ' i.e. the coolest hour of the hottest day.
        For i As Integer = indFirstCrossMidnightStep To indFirstCrossMidnightStep + 24 - 1
            tgiornaliero2 = Math.Min(tgiornaliero2, TGiornalieri(i))
        Next

        ' Temperature swing on the hottest day. With a maximum of 35 and that day's minimum of 22
        ' it is 13, stored as DeltaTMax_2013 if nonzero.
        Dim trif As Double = tMax - tgiornaliero2

        If contatore <> 0 Then
            velvento_media = velvento_media / contatore
        End If
        ' The station name is cleaned with pulisciStringa and underscores become spaces. An empty
        ' result leaves the Comune's default name.
        ds = ClGlobal.pulisciStringa(ds, "-")
        ds = ds.Replace("_", " ")
        Dim comune As New TERMOLOG.Archivi.Elementi.Comune
        If ds <> "" Then
            comune.Nome = ds
        End If

        Dim coordinate As Tuple(Of Integer, Integer, Double)
        ' Decimal degrees become a (degrees, minutes, seconds) tuple that fills the sexagesimal
        ' fields.
        coordinate = TERMOLOG.Archivi.Elementi.Comune.Calcola_Coordinate_decimali(lat)
        comune.LatitudineG = coordinate.Item1
        comune.LatitudineM = coordinate.Item2
        comune.LatitudineS = coordinate.Item3
        coordinate = TERMOLOG.Archivi.Elementi.Comune.Calcola_Coordinate_decimali([long])
        comune.LongitudineG = coordinate.Item1
        comune.LongitudineM = coordinate.Item2
        comune.LongitudineS = coordinate.Item3
        comune.Altezza = elevation
        comune.TimeZone = timezone
        ' LOCATION field 3 is the state code that FromCountryCodeToCountry maps to a country.
        comune.Nazione = TERMOLOG.Archivi.Elementi.Comune.FromCountryCodeToCountry(nstate)
        comune.IDRegione = Comune.E_ID_REGIONE.NonAssegnata
        comune.IDProvincia = TERMOLOG.Archivi.ArchivioGenerale.DAComune.GetIDProvincia(Programma.Nome_db, "-")
        comune.IDProvRiferimento1 = comune.IDProvincia
        comune.IDProvRiferimento2 = comune.IDProvincia
        comune.IDStazione = 0
        comune.WMO = country
        ' The season bounds are built in the year given by anno.
        comune.DataFine = New DateTime(anno, 4, 15)
        comune.DataInizio = New DateTime(anno, 10, 15)
        ' A numeric identifier also becomes Istat, and anything else gets "1".
        If IsNumeric(country) Then
            comune.Istat = CInt(country)
        Else
            comune.Istat = "1"
        End If
        comune.CAP = "0"
        If velvento_media <> 0 Then
            comune.Velvento_2013 = Math.Round(velvento_media, 3)
        End If
        If trif <> 0 Then
            comune.DeltaTMax_2013 = Math.Round(trif, 3)
        End If
        comune.TMax_Estiva_2013 = Math.Round(tMax, 3)
        comune.TRif = tMin
        ' Monthly averages divide each sum by that month's hour count. Months with no hours keep
        ' the Comune's defaults, and the diffuse and direct entries average the horizontal values
        ' noted above.
        For i As Integer = 1 To 12
            If contatore_mensile(i) <> 0 Then
                comune.Temperatura_MediaMensile_2013(i - 1) = Math.Round(temperatura_media_mensile(i) / contatore_mensile(i), 3)
                comune.Irradiazione_Diretta_H_2013(i - 1) = Math.Round(Irradiazione_diretta_Media_Mensile(i) / contatore_mensile(i), 3)
                comune.Irradiazione_Diffusa_H_2013(i - 1) = Math.Round(Irradiazione_diffusa_Media_Mensile(i) / contatore_mensile(i), 3)
                comune.Pe_2013(i - 1) = Math.Round(pressione_vapore_media_mensile(i) / contatore_mensile(i), 3)
                comune.DeltaTheta_2013(i - 1) = Math.Round(Tgiornaliero_orizzontale_max(i) - Tgiornaliero_orizzontale_min(i), 3)
            End If
        Next
        comune.Calcolato_2013 = True
        Return comune
    End Function

    ''' <summary>
    ''' Writes a semicolon CSV template with an Italian header, plus one row per record if climate
    ''' is given, in the column layout TrasformaDaCSV expects. The import type picks 8, 9 or 12
    ''' fields. The 8-field form has the horizontal total, the 9-field form has direct and diffuse
    ''' split from it, and the 12-field form has horizontal, N, E, S and W totals.
    ''' </summary>
    Public Shared Sub GeneraEsempioCSV(csvFile As String, climate() As clEN_ISO_DIS_52016_Climate, tipoImport As clEN_ISO_DIS_52016.E_TIPO_IMPORTAZIONE)
        On Error Resume Next
        Dim newstring As New StringBuilder
        Dim campi() As String
        Dim primoMese As Boolean = True
        Dim longitudine As Double
        Dim timezone As Double
        Dim latitudine As Double
        ' The direct/diffuse split needs the current project location, so time zone and
        ' sexagesimal coordinates are read only for that type.
        If tipoImport = clEN_ISO_DIS_52016.E_TIPO_IMPORTAZIONE.DirettaDiffusa Then
            With ClGlobal.prog.istanzaComune
                timezone = .TimeZone
                longitudine = .Longitudine_sessagesimale
                latitudine = .Latitudine_sessagesimale
            End With
        End If
        ' ReDim gives the upper bound, so campi(7) holds 8 entries, campi(8) holds 9 and campi(11)
        ' holds 12.
        Select Case tipoImport
            Case clEN_ISO_DIS_52016.E_TIPO_IMPORTAZIONE.SoloOrizzontale
                ReDim campi(7)
            Case clEN_ISO_DIS_52016.E_TIPO_IMPORTAZIONE.DirettaDiffusa
                ReDim campi(8)
            Case clEN_ISO_DIS_52016.E_TIPO_IMPORTAZIONE.IrradOrientamenti
                ReDim campi(11)
        End Select
        campi(0) = "Anno"
        campi(1) = "Mese"
        campi(2) = "Giorno"
        campi(3) = "Ora"
        campi(4) = "Te,air [°C]"
        campi(5) = "vw [m/s]"
        campi(6) = "h specifica [g/kg]"

        Select Case tipoImport
            Case clEN_ISO_DIS_52016.E_TIPO_IMPORTAZIONE.SoloOrizzontale
                campi(7) = "isol H [W/mq]"
            Case clEN_ISO_DIS_52016.E_TIPO_IMPORTAZIONE.DirettaDiffusa
                campi(7) = "isol diretta [W/mq]"
                campi(8) = "isol diffusa [W/mq]"
            Case clEN_ISO_DIS_52016.E_TIPO_IMPORTAZIONE.IrradOrientamenti
                campi(7) = "isol H [W/mq]"
                campi(8) = "isol Nord [W/mq]"
                campi(9) = "isol Est [W/mq]"
                campi(10) = "isol Sud [W/mq]"
                campi(11) = "isol Ovest [W/mq]"
        End Select
        ' The header row reuses campi. The data loop then overwrites the same array for every
        ' record.
        newstring.AppendLine(String.Join(";", campi))
        If climate IsNot Nothing Then
            ' Leading December records are skipped, so a series starting with December is written
            ' from January. From the first record of another month on, all records are written.
            For Each dato In climate
                If primoMese Then
                    If dato.month = 12 Then
                        Continue For
                    Else
                        primoMese = False
                    End If
                End If

                ' Integer fields are written as plain numbers, and doubles go through Str, which
                ' always uses a dot as decimal separator.
                campi(0) = dato.year
                campi(1) = dato.month
                campi(2) = dato.monthday
                campi(3) = dato.hour
                campi(4) = Str(dato.tetae_air)
                campi(5) = Str(dato.vw)
                campi(6) = Str(Math.Round(dato.H, 2))

                Select Case tipoImport
                    Case clEN_ISO_DIS_52016.E_TIPO_IMPORTAZIONE.SoloOrizzontale
                        campi(7) = Str(Math.Round(dato.I_sol_H, 2))
                    Case clEN_ISO_DIS_52016.E_TIPO_IMPORTAZIONE.DirettaDiffusa
                        Dim diretta As Double = 0
                        Dim diffusa As Double = 0
                        ' diretta and diffusa are reset to 0 for each record because
                        ' RipartisciDirettaDiffusa leaves them untouched when I_sol_H is 0, as at
                        ' night.
                        RipartisciDirettaDiffusa(New DateTime(dato.year, dato.month, dato.monthday).DayOfYear, dato.hour, timezone, longitudine, latitudine, dato.I_sol_H, diretta, diffusa)
                        campi(7) = Str(Math.Round(diretta, 2))
                        campi(8) = Str(Math.Round(diffusa, 2))
                    Case clEN_ISO_DIS_52016.E_TIPO_IMPORTAZIONE.IrradOrientamenti
                        campi(7) = Str(Math.Round(dato.I_sol_H, 2))
                        campi(8) = Str(Math.Round(dato.I_sol_N, 2))
                        campi(9) = Str(Math.Round(dato.I_sol_E, 2))
                        campi(10) = Str(Math.Round(dato.I_sol_S, 2))
                        campi(11) = Str(Math.Round(dato.I_sol_W, 2))
                End Select
                newstring.AppendLine(String.Join(";", campi))
            Next
        End If
        If File.Exists(csvFile) Then File.Delete(csvFile)
        ' Encoding.UTF8 makes StreamWriter write a byte order mark, unlike the UTF8Encoding(False)
        ' output of the converters.
        Using writer As New StreamWriter(csvFile, False, Encoding.UTF8)
            writer.Write(newstring.ToString)
            writer.Close()
        End Using
        newstring = Nothing
    End Sub

    ''' <summary>
    ''' Converts a user CSV laid out as GeneraEsempioCSV writes it into the 24-column converted
    ''' file. The Comune it returns is only filled with statistics when ricalcolaMensili is True;
    ''' otherwise it is a new blank instance. Rows of 8 or 9 fields go through
    ''' irradiazioneBetaGamma2 per orientation. Rows of 12 fields take the given orientation totals
    ''' and compute only the direct parts and sun angles.
    ''' </summary>
    Public Shared Function TrasformaDaCSV(csvFile As String, csvFileCSV As String, nomeComune As String, Latitudine As Double, Longitudine As Double, riflettanza As Double, timezone As Double,
                                          Optional ricalcolaMensili As Boolean = False,
                                          Optional ByRef progress As DevComponents.DotNetBar.Controls.ProgressBarX = Nothing) As TERMOLOG.Archivi.Elementi.Comune
        On Error Resume Next
        Dim canc As Integer
        Dim fileReader As Integer
        Dim hdr As Integer
        Dim stringa As String
        Dim linesplit() As String
        Dim irr As Double
        Dim ore As Integer
        Dim giorno1 As Integer
        Dim newstring As New StringBuilder
        Dim day As Integer
        Dim month As Integer
        Dim illu As Double
        Dim diretta_c As Double
        Dim diffusa_c As Double
        Dim ehm As Globalization.Calendar = DateTimeFormatInfo.CurrentInfo.Calendar
        Dim Alfa As Double
        Dim Cerfalonia As Double
        Dim Til As Double
        Dim altezza_sole As Double
        Dim coseno_teta As Double
        Dim cosTeta As Double

        Dim giorno_settimana As Integer
        Dim settimana As Integer

        Dim temp_attuale As Double

        Dim firstime As Boolean = True
        ' Monthly ground reflectance from the project replaces the riflettanza argument whenever a
        ' project is loaded.
        Dim useRiflettanzaMensile = ClGlobal.prog IsNot Nothing

        Dim tMin As Double = Double.MaxValue
        Dim tMax As Double = Double.MinValue
        Dim TGiornalieri As New List(Of Double)

        Dim temperatura_media_mensile(12) As Double
        Dim pressione_vapore_media_mensile(12) As Double
        Dim contatore_mensile(12) As Double
        Dim Irradiazione_diretta_Media_Mensile(12) As Double
        Dim Irradiazione_diffusa_Media_Mensile(12) As Double
        Dim Tgiornaliero_orizzontale_min(12) As Double
        Dim Tgiornaliero_orizzontale_max(12) As Double
        Dim codifica As UTF8Encoding

        For indiceMese As Integer = 0 To 12
            Tgiornaliero_orizzontale_max(indiceMese) = Double.MinValue
            Tgiornaliero_orizzontale_min(indiceMese) = Double.MaxValue
        Next

        If progress IsNot Nothing Then
            progress.Step = progress.Maximum / 100
            If progress.Step < 1 Then progress.Step = 1
        End If
        fileReader = FreeFile()
        FileOpen(fileReader, csvFileCSV, OpenMode.Input)
        Dim indFirstCrossMidnightStep As Integer
        Do While Not EOF(fileReader) = True
            stringa = LineInput(fileReader)
            ' Decimal commas become dots so Val reads them. That is why fields must be separated
            ' by semicolons rather than commas.
            stringa = Replace(stringa, ",", ".")
            linesplit = Split(stringa, ";")
            If progress IsNot Nothing Then
                canc = canc + 1
                If canc = progress.Step Then
                    progress.PerformStep()
                    canc = 0
                End If
            End If
            ' Header rows (non-numeric first field) are skipped, and no counters change for them.
            If IsNumeric(linesplit(0)) Then
                giorno1 = Val(linesplit(0))
                month = Val(linesplit(1))
                ' December rows at the very start are dropped, so a series that begins in December
                ' is imported from the following January. After the first other month, every row
                ' is kept.
                If firstime AndAlso month = 12 Then Continue Do
                firstime = False
                day = Val(linesplit(2))
                ore = Val(linesplit(3))
                ' If the hours start at 0, hdr becomes 1 and hours are shifted to 1-24, e.g. 0
                ' becomes 1 and 23 becomes 24.
                If ore = 0 AndAlso hdr = 0 Then hdr = 1
                ore = ore + hdr
                Dim curd = New Date(giorno1, month, day)
                ' Weekday from the real date, with Sunday mapped to 7. The week number uses
                ' FirstFourDayWeek with Monday first.
                giorno_settimana = ehm.GetDayOfWeek(curd)
                If giorno_settimana = 0 Then
                    giorno_settimana = 7
                End If
                settimana = ehm.GetWeekOfYear(curd, CalendarWeekRule.FirstFourDayWeek, DayOfWeek.Monday)

                newstring.Append(giorno1)
                newstring.Append(";")
                newstring.Append(month.ToString)
                newstring.Append(";")
                newstring.Append(day.ToString)
                newstring.Append(";")
                newstring.Append(settimana.ToString)
                newstring.Append(";")
                newstring.Append(giorno_settimana.ToString)
                newstring.Append(";")
                newstring.Append(ore.ToString)
                newstring.Append(";")
                temp_attuale = Val(linesplit(4))
                newstring.Append(Str(temp_attuale).Trim)
                newstring.Append(";")
                Select Case linesplit.Length
                    Case 8, 9
                        ' With 8 fields only the global value is set, and irradiazioneBetaGamma2
                        ' splits it itself. With 9 fields illu stays 0, so the given direct and
                        ' diffuse values are used unchanged.
                        If linesplit.Length = 8 Then
                            illu = Val(linesplit(7))
                        Else
                            diretta_c = Val(linesplit(7))
                            diffusa_c = Val(linesplit(8))
                        End If
                        If useRiflettanzaMensile Then
                            riflettanza = clProgetto.function_Albedo(ClGlobal.prog.Albedo_Mensile(month - 1))
                        End If
                        ' Same five orientation calls and ByRef outputs as in TrasformaDaEPW. The
                        ' global, diffuse and direct inputs are illu, diffusa_c and diretta_c.
                        irr = irradiazioneBetaGamma2(Latitudine, Longitudine, timezone, giorno1, month, day, ore, illu, diffusa_c, diretta_c, riflettanza, 180, 90, Cerfalonia, Til, Alfa, altezza_sole, coseno_teta)
                        newstring.Append(Str(irr).Trim)
                        newstring.Append(";")
                        newstring.Append(Str(irr * Alfa).Trim)
                        newstring.Append(";")
                        irr = irradiazioneBetaGamma2(Latitudine, Longitudine, timezone, giorno1, month, day, ore, illu, diffusa_c, diretta_c, riflettanza, 90, 90, Cerfalonia, Til, Alfa, altezza_sole, coseno_teta)
                        newstring.Append(Str(irr).Trim)
                        newstring.Append(";")
                        newstring.Append(Str(irr * Alfa).Trim)
                        newstring.Append(";")
                        irr = irradiazioneBetaGamma2(Latitudine, Longitudine, timezone, giorno1, month, day, ore, illu, diffusa_c, diretta_c, riflettanza, 0, 90, Cerfalonia, Til, Alfa, altezza_sole, coseno_teta)
                        newstring.Append(Str(irr).Trim)
                        newstring.Append(";")
                        newstring.Append(Str(irr * Alfa).Trim)
                        newstring.Append(";")
                        irr = irradiazioneBetaGamma2(Latitudine, Longitudine, timezone, giorno1, month, day, ore, illu, diffusa_c, diretta_c, riflettanza, -90, 90, Cerfalonia, Til, Alfa, altezza_sole, coseno_teta)
                        newstring.Append(Str(irr).Trim)
                        newstring.Append(";")
                        newstring.Append(Str(irr * Alfa).Trim)
                        newstring.Append(";")
                        irr = irradiazioneBetaGamma2(Latitudine, Longitudine, timezone, giorno1, month, day, ore, illu, diffusa_c, diretta_c, riflettanza, 0, 0, Cerfalonia, Til, Alfa, altezza_sole, coseno_teta)
                        newstring.Append(Str(irr).Trim)
                        newstring.Append(";")
                        newstring.Append(Str(irr * Alfa).Trim)
                        newstring.Append(";")
                    ' With 12 fields the totals are taken as given. The horizontal global value is
                    ' split into beam (coseno_teta) and diffuse (altezza_sole), and each direct
                    ' column is beam × the incidence cosine clamped at 0.
                    Case 12
                        illu = Val(linesplit(7))
                        coseno_teta = 0 : altezza_sole = 0
                        ' coseno_teta and altezza_sole are zeroed first because the split leaves
                        ' them unchanged when illu is 0.
                        RipartisciDirettaDiffusa(curd.DayOfYear, ore, timezone, Longitudine, Latitudine, illu, coseno_teta, altezza_sole)
                        irr = Val(linesplit(8))
                        newstring.Append(Str(irr).Trim)
                        newstring.Append(";")
                        ' Input columns 8-11 hold N, E, S and W, so each total is paired with the
                        ' incidence cosine for gamma_ic 180, 90, 0 and -90 at beta_ic 90.
                        cosTeta = CosTeta_sol_ic(curd.DayOfYear, ore, timezone, Longitudine, Latitudine, 180, 90)
                        newstring.Append(Str(coseno_teta * Math.Max(cosTeta, 0)).Trim)
                        newstring.Append(";")
                        irr = Val(linesplit(9))
                        newstring.Append(Str(irr).Trim)
                        newstring.Append(";")
                        cosTeta = CosTeta_sol_ic(curd.DayOfYear, ore, timezone, Longitudine, Latitudine, 90, 90)
                        newstring.Append(Str(coseno_teta * Math.Max(cosTeta, 0)).Trim)
                        newstring.Append(";")
                        irr = Val(linesplit(10))
                        newstring.Append(Str(irr).Trim)
                        newstring.Append(";")
                        cosTeta = CosTeta_sol_ic(curd.DayOfYear, ore, timezone, Longitudine, Latitudine, 0, 90)
                        newstring.Append(Str(coseno_teta * Math.Max(cosTeta, 0)).Trim)
                        newstring.Append(";")
                        irr = Val(linesplit(11))
                        newstring.Append(Str(irr).Trim)
                        newstring.Append(";")
                        cosTeta = CosTeta_sol_ic(curd.DayOfYear, ore, timezone, Longitudine, Latitudine, -90, 90)
                        newstring.Append(Str(coseno_teta * Math.Max(cosTeta, 0)).Trim)
                        newstring.Append(";")
                        newstring.Append(Str(illu).Trim)
                        newstring.Append(";")
                        cosTeta = CosTeta_sol_ic(curd.DayOfYear, ore, timezone, Longitudine, Latitudine, 0, 0)
                        newstring.Append(Str(coseno_teta * Math.Max(cosTeta, 0)).Trim)
                        newstring.Append(";")
                        ' Sun angles are computed directly here, since no irradiazioneBetaGamma2
                        ' call set Cerfalonia and Til for this row.
                        Cerfalonia = AlphaSole(curd.DayOfYear, ore, timezone, Longitudine, Latitudine)
                        Til = PhiSole(curd.DayOfYear, ore, timezone, Longitudine, Latitudine)
                End Select
                ' Input column 6 (humidity) goes before column 5 (wind), matching columns 17 and
                ' 18 of the converted layout.
                newstring.Append(Str(Val(linesplit(6))).Trim)
                newstring.Append(";")
                newstring.Append(Str(Val(linesplit(5))).Trim)
                newstring.Append(";")
                newstring.Append(Str(Cerfalonia).Trim)
                newstring.Append(";")
                newstring.Append(Str(Til).Trim)
                newstring.Append(";")
                newstring.Append(Str(illu).Trim)
                newstring.Append(";")
                newstring.Append(Str(diretta_c).Trim)
                newstring.Append(";")
                newstring.Append(Str(diffusa_c).Trim)
                newstring.AppendLine()

                ' Statistics are gathered only on request. altezza_sole and coseno_teta hold the
                ' last horizontal values for 8/9-field rows, or the split diffuse and beam for
                ' 12-field rows.
                If ricalcolaMensili Then
                    Tgiornaliero_orizzontale_max(month) = Math.Max(temp_attuale, Tgiornaliero_orizzontale_max(month))
                    Tgiornaliero_orizzontale_min(month) = Math.Min(temp_attuale, Tgiornaliero_orizzontale_min(month))

                    If tMax < temp_attuale Then
                        tMax = temp_attuale
                        indFirstCrossMidnightStep = TGiornalieri.Count - (ore - 1)
                    End If
                    tMin = Math.Min(tMin, temp_attuale)
                    TGiornalieri.Add(temp_attuale)
                    temperatura_media_mensile(month) += temp_attuale
                    contatore_mensile(month) += 1
                    If temp_attuale >= 0 Then
                        pressione_vapore_media_mensile(month) += 610.5 * Math.Exp((17.269 * temp_attuale) / (237.3 + temp_attuale))
                    Else
                        pressione_vapore_media_mensile(month) += 610.5 * Math.Exp((21.875 * temp_attuale) / (265.5 + temp_attuale))
                    End If
                    Irradiazione_diffusa_Media_Mensile(month) += altezza_sole
                    Irradiazione_diretta_Media_Mensile(month) += coseno_teta
                End If

            End If
        Loop
        codifica = New UTF8Encoding(False)
        My.Computer.FileSystem.WriteAllText(csvFile, newstring.ToString, False, codifica)
        FileClose(fileReader)

        Dim comune As New TERMOLOG.Archivi.Elementi.Comune
        ' The 24-hour window from the hottest day's hour 1 gives that day's minimum, and the
        ' difference with the annual maximum becomes DeltaTMax_2013.
        If ricalcolaMensili Then
            Dim tgiornaliero2 As Double = Double.MaxValue
            For i As Integer = indFirstCrossMidnightStep To indFirstCrossMidnightStep + 24 - 1
                tgiornaliero2 = Math.Min(tgiornaliero2, TGiornalieri(i))
            Next

            Dim deltaTMax As Double = tMax - tgiornaliero2

            If deltaTMax <> 0 Then
                comune.DeltaTMax_2013 = Math.Round(deltaTMax, 3)
            End If
            comune.TMax_Estiva_2013 = tMax
            comune.TRif = tMin
            For i As Integer = 1 To 12
                If contatore_mensile(i) <> 0 Then
                    comune.Temperatura_MediaMensile_2013(i - 1) = Math.Round(temperatura_media_mensile(i) / contatore_mensile(i), 3)
                    comune.Irradiazione_Diretta_H_2013(i - 1) = Math.Round(Irradiazione_diretta_Media_Mensile(i) / contatore_mensile(i), 3)
                    comune.Irradiazione_Diffusa_H_2013(i - 1) = Math.Round(Irradiazione_diffusa_Media_Mensile(i) / contatore_mensile(i), 3)
                    comune.Pe_2013(i - 1) = Math.Round(pressione_vapore_media_mensile(i) / contatore_mensile(i), 3)
                    comune.DeltaTheta_2013(i - 1) = Math.Round(Tgiornaliero_orizzontale_max(i) - Tgiornaliero_orizzontale_min(i), 3)
                End If
            Next
            comune.Calcolato_2013 = True
        End If
        Return comune
    End Function

    ''' <summary>
    ''' Converts a semicolon file with at least 19 fields into the 21-column converted layout. It
    ''' then loads the project's Comune from the database, overwrites its coordinates and statistics
    ''' and writes it back. Field 0 (held in day) is written first and passed as the year argument,
    ''' where 0 falls back to 2010. Field 3 goes to the weekday column, field 4 gives the hour, and
    ''' fields 17 and 18 give the direct and diffuse values.
    ''' </summary>
    Public Shared Function TrasformaDaCSV_old(csvFile As String, csvFileCSV As String, Latitudine As Double, Longitudine As Double, riflettanza As Double, timezone As Double) As String
        On Error Resume Next
        Dim fileReader As Integer
        Dim hdr As Integer
        fileReader = FreeFile()
        FileOpen(fileReader, csvFileCSV, OpenMode.Input)
        Dim stringa As String
        Dim linesplit() As String
        Dim irr As Double
        Dim irrig As Double
        Dim ore As Integer
        Dim giorno1 As Integer
        Dim newstring As New StringBuilder
        Dim day As Integer
        Dim month As Integer
        Dim Alfa As Double
        Dim Cerfalonia As Double
        Dim Til As Double
        Dim altezza_sole As Double
        Dim coseno_teta As Double

        Dim g_tempo As Integer = 1
        Dim g_offset As Integer = -1

        Dim giorno_prec As Integer
        Dim temp_attuale As Double
        Dim val_nubi As Double
        Dim country As String
        Dim elevation As Double
        Dim velvento_media As Double
        Dim contatore As Double
        If File.Exists(csvFile) Then File.Delete(csvFile)

        Dim firstime As Boolean = True
        Dim pd1, pd2 As Double
        Dim useRiflettanzaMensile As Boolean

        Dim tMin As Double = Double.MaxValue
        Dim tMax As Double = Double.MinValue
        Dim TGiornalieri As New List(Of Double)
        Dim indFirstCrossMidnightStep As Integer
        Dim pressione_vapore As Double
        Dim temperatura_media_mensile(12) As Double
        Dim pressione_vapore_media_mensile(12) As Double
        Dim contatore_mensile(12) As Double
        Dim Irradiazione_diretta_Media_Mensile(12) As Double
        Dim Irradiazione_diffusa_Media_Mensile(12) As Double
        Dim Tgiornaliero_orizzontale_min(12) As Double
        Dim Tgiornaliero_orizzontale_max(12) As Double
        Dim codifica As UTF8Encoding

        For indiceMese As Integer = 0 To 12
            Tgiornaliero_orizzontale_max(indiceMese) = Double.MinValue
            Tgiornaliero_orizzontale_min(indiceMese) = Double.MaxValue
        Next

        Dim stepInGiorno As Integer
        newstring.Clear()


        newstring.Clear()
        stepInGiorno = 0
        Do While Not EOF(fileReader) = True
            stringa = LineInput(fileReader)
            stringa = Replace(stringa, ",", ".")
            linesplit = Split(stringa, ";")
            If IsNumeric(linesplit(0)) Then
                day = Val(linesplit(0))
                month = Val(linesplit(1))
                ' Leading December rows are dropped, as in TrasformaDaCSV.
                If firstime AndAlso month = 12 Then Continue Do
                firstime = False
                ore = Val(linesplit(4))
                If ore = 0 And hdr = 0 Then hdr = 1
                ore = ore + hdr
                giorno1 = Val(linesplit(3))
                ' stepInGiorno restarts when the month changes and rises at each hour 1, so it
                ' counts days within the month. It is used as the day of month.
                If month <> giorno_prec Then
                    stepInGiorno = 0
                End If
                If ore = 1 Then stepInGiorno = stepInGiorno + 1
                giorno_prec = month
                newstring.Append(day)
                newstring.Append(";")
                newstring.Append(month.ToString)
                newstring.Append(";")
                newstring.Append(stepInGiorno.ToString)
                newstring.Append(";")
                newstring.Append(g_tempo.ToString)
                newstring.Append(";")
                newstring.Append(giorno1.ToString)
                newstring.Append(";")
                newstring.Append(ore.ToString)
                newstring.Append(";")
                temp_attuale = Val(linesplit(5))
                newstring.Append(Str(temp_attuale).Trim)
                newstring.Append(";")
                irrig = 0
                ' irrig is 0, so no split happens, and fields 17 and 18 go straight in as direct
                ' and diffuse.
                pd1 = Val(linesplit(17))
                pd2 = Val(linesplit(18))
                If useRiflettanzaMensile Then
                    riflettanza = clProgetto.function_Albedo(ClGlobal.prog.Albedo_Mensile(month - 1))
                End If
                ' gamma_ic and beta_ic follow the same N, E, S, W, horizontal order as the other
                ' converters, and the horizontal outputs end up in altezza_sole and coseno_teta.
                irr = irradiazioneBetaGamma2(Latitudine, Longitudine, timezone, day, month, stepInGiorno, ore, irrig, pd2, pd1, riflettanza, 180, 90, Cerfalonia, Til, Alfa, altezza_sole, coseno_teta)
                newstring.Append(Str(irr).Trim)
                newstring.Append(";")
                newstring.Append(Str(irr * Alfa).Trim)
                newstring.Append(";")
                irr = irradiazioneBetaGamma2(Latitudine, Longitudine, timezone, day, month, stepInGiorno, ore, irrig, pd2, pd1, riflettanza, 90, 90, Cerfalonia, Til, Alfa, altezza_sole, coseno_teta)
                newstring.Append(Str(irr).Trim)
                newstring.Append(";")
                newstring.Append(Str(irr * Alfa).Trim)
                newstring.Append(";")
                irr = irradiazioneBetaGamma2(Latitudine, Longitudine, timezone, day, month, stepInGiorno, ore, irrig, pd2, pd1, riflettanza, 0, 90, Cerfalonia, Til, Alfa, altezza_sole, coseno_teta)
                newstring.Append(Str(irr).Trim)
                newstring.Append(";")
                newstring.Append(Str(irr * Alfa).Trim)
                newstring.Append(";")
                irr = irradiazioneBetaGamma2(Latitudine, Longitudine, timezone, day, month, stepInGiorno, ore, irrig, pd2, pd1, riflettanza, -90, 90, Cerfalonia, Til, Alfa, altezza_sole, coseno_teta)
                newstring.Append(Str(irr).Trim)
                newstring.Append(";")
                newstring.Append(Str(irr * Alfa).Trim)
                newstring.Append(";")
                irr = irradiazioneBetaGamma2(Latitudine, Longitudine, timezone, day, month, stepInGiorno, ore, irrig, pd2, pd1, riflettanza, 0, 0, Cerfalonia, Til, Alfa, altezza_sole, coseno_teta)
                newstring.Append(Str(irr).Trim)
                newstring.Append(";")
                newstring.Append(Str(irr * Alfa).Trim)
                newstring.Append(";")
                ' Field 15 then field 14 fill columns 17 and 18. After the two sun angles the row
                ' ends at 21 fields.
                newstring.Append(Str(Val(linesplit(15))).Trim)
                newstring.Append(";")
                newstring.Append(Str(Val(linesplit(14))).Trim)
                newstring.Append(";")
                newstring.Append(Str(Cerfalonia).Trim)
                newstring.Append(";")
                newstring.Append(Str(Til).Trim)
                newstring.AppendLine()

                Tgiornaliero_orizzontale_max(month) = Math.Max(temp_attuale, Tgiornaliero_orizzontale_max(month))
                Tgiornaliero_orizzontale_min(month) = Math.Min(temp_attuale, Tgiornaliero_orizzontale_min(month))

                If tMax < temp_attuale Then
                    tMax = temp_attuale
                    indFirstCrossMidnightStep = TGiornalieri.Count - (ore - 1)
                End If
                tMin = Math.Min(tMin, temp_attuale)
                velvento_media += val_nubi
                TGiornalieri.Add(temp_attuale)
                temperatura_media_mensile(month) += temp_attuale
                contatore_mensile(month) += 1
                If temp_attuale >= 0 Then
                    pressione_vapore = 610.5 * Math.Exp((17.269 * temp_attuale) / (237.3 + temp_attuale))
                Else
                    pressione_vapore = 610.5 * Math.Exp((21.875 * temp_attuale) / (265.5 + temp_attuale))
                End If
                pressione_vapore_media_mensile(month) += pressione_vapore

                Irradiazione_diffusa_Media_Mensile(month) += altezza_sole
                Irradiazione_diretta_Media_Mensile(month) += coseno_teta

            End If
        Loop
        codifica = New UTF8Encoding(False)
        My.Computer.FileSystem.WriteAllText(csvFile, newstring.ToString, False, codifica)
        FileClose(fileReader)

        Dim tgiornaliero2 As Double = Double.MaxValue
        For i As Integer = indFirstCrossMidnightStep To indFirstCrossMidnightStep + 24 - 1
            tgiornaliero2 = Math.Min(tgiornaliero2, TGiornalieri(i))
        Next

        Dim deltaTMax As Double = tMax - tgiornaliero2

        If contatore <> 0 Then
            velvento_media = velvento_media / contatore
        End If
        Dim comune As New TERMOLOG.Archivi.Elementi.Comune
        ' The Comune starts as the project's stored record, so fields not set below keep their
        ' database values when WriteOnDB saves it.
        comune.RetrieveFromDb(ClGlobal.prog.Comune, ClGlobal.File_DB, Nothing)
        If country <> "" Then
            comune.Nome = country
        End If

        Dim coordinate As Tuple(Of Integer, Integer, Double)
        coordinate = TERMOLOG.Archivi.Elementi.Comune.Calcola_Coordinate_decimali(Latitudine)
        comune.LatitudineG = coordinate.Item1
        comune.LatitudineM = coordinate.Item2
        comune.LatitudineS = coordinate.Item3
        coordinate = TERMOLOG.Archivi.Elementi.Comune.Calcola_Coordinate_decimali(Longitudine)
        comune.LongitudineG = coordinate.Item1
        comune.LongitudineM = coordinate.Item2
        comune.LongitudineS = coordinate.Item3
        comune.Altezza = elevation
        comune.TimeZone = timezone
        If velvento_media <> 0 Then
            comune.Velvento_2013 = Math.Round(velvento_media, 3)
        End If
        If deltaTMax <> 0 Then
            comune.DeltaTMax_2013 = Math.Round(deltaTMax, 3)
        End If
        comune.TMax_Estiva_2013 = tMax
        comune.TRif = tMin
        For i As Integer = 1 To 12
            If contatore_mensile(i) <> 0 Then
                comune.Temperatura_MediaMensile_2013(i - 1) = Math.Round(temperatura_media_mensile(i) / contatore_mensile(i), 3)
                comune.Irradiazione_Diretta_H_2013(i - 1) = Math.Round(Irradiazione_diretta_Media_Mensile(i) / contatore_mensile(i), 3)
                comune.Irradiazione_Diffusa_H_2013(i - 1) = Math.Round(Irradiazione_diffusa_Media_Mensile(i) / contatore_mensile(i), 3)
                comune.Pe_2013(i - 1) = Math.Round(pressione_vapore_media_mensile(i) / contatore_mensile(i), 3)
                comune.DeltaTheta_2013(i - 1) = Math.Round(Tgiornaliero_orizzontale_max(i) - Tgiornaliero_orizzontale_min(i), 3)
            End If
        Next
        comune.WriteOnDB(ClGlobal.File_DB, Nothing, False)
        Return country

    End Function

    ''' <summary>
    ''' Converts an hourly file into the 24-column layout for the fixed year 2010. Temperature is
    ''' corrected for the height difference between site and station, and the global horizontal
    ''' value from field 4 is split by irradiazioneBetaGamma2 for each orientation. Field 0
    ''' (giorno1) is used as the month and field 1 (month) as the day of month, as the Date
    ''' construction shows.
    ''' </summary>
    Public Shared Sub TrasformaDaTERMOLOG(csvFile As String, csvFileTERMOLOG As String, Latitudine As Double, longitudine As Double, riflettanza As Double, Altezza As Double, AltezzaStazione As Double, gradienteT As Double)
        On Error Resume Next
        Dim fileReader As Integer
        Dim hdr As Integer
        fileReader = FreeFile()
        ' Opened read-only with sharing, so the source can stay open in another process.
        FileOpen(fileReader, csvFileTERMOLOG, OpenMode.Input, OpenAccess.Read, OpenShare.Shared)
        Dim stringa As String
        Dim linesplit() As String
        Dim irr As Double
        Dim ore As Integer
        Dim giorno1 As Integer
        Dim newstring As New StringBuilder
        Dim ehm As Globalization.Calendar = DateTimeFormatInfo.CurrentInfo.Calendar
        Dim month As Integer
        Dim Alfa As Double
        Dim Cerfalonia As Double
        Dim Til As Double
        Dim altezza_sole As Double
        Dim coseno_teta As Double

        Dim giorno_settimana As Integer
        Dim giornoData As DayOfWeek
        Dim settimana As Integer = 1

        Dim giorno_prec As Integer
        Dim temp_attuale As Double
        Dim val_Pressione As Double
        Dim val_UmiditàRelativa As Double
        If File.Exists(csvFile) Then File.Delete(csvFile)

        Dim pd1, pd2 As Double
        Dim useRiflettanzaMensile As Boolean = ClGlobal.prog IsNot Nothing

        ' Passed as the time zone to every sun-position call, so the file's times are treated as
        ' UTC+1.
        Dim offsetCalcolo As Integer = 1

        ' Optional hour offset read from spostati.txt in the INI folder. It is added to the hour
        ' only for the sun position, not to the written hour.
        Dim located As Double = 0
        Dim nomeFileSpostati As String = Path.Combine(Programma.Folder_INI, "spostati.txt")
        If File.Exists(nomeFileSpostati) Then
            located = Val(File.ReadAllText(nomeFileSpostati))
        End If
        newstring.Clear()
        Dim codifica As UTF8Encoding
        Do While Not EOF(fileReader) = True
            stringa = LineInput(fileReader)
            stringa = Replace(stringa, ",", ".")
            linesplit = Split(stringa, ";")
            ore = Val(linesplit(2))
            If ore = 0 And hdr = 0 Then hdr = 1
            ore = ore + hdr
            giorno1 = Val(linesplit(0))
            month = Val(linesplit(1))
            pd1 = Val(linesplit(4))
            ' The first row fixes weekday and week from the date in 2010. Later rows step the
            ' weekday, wrapping 8 to 1, and recompute the week whenever the day-of-month field
            ' changes.
            If giorno_settimana = 0 Then
                Dim curd = New Date(2010, giorno1, month)
                giornoData = curd.DayOfWeek

                If giornoData = 0 Then
                    giorno_settimana = 7
                Else
                    giorno_settimana = giornoData
                End If
                settimana = ehm.GetWeekOfYear(curd, CalendarWeekRule.FirstFourDayWeek, DayOfWeek.Monday)
            Else
                If month <> giorno_prec Then
                    giorno_settimana = giorno_settimana + 1
                    If giorno_settimana = 8 Then
                        giorno_settimana = 1
                    End If
                    Dim curd = New Date(2010, giorno1, month)
                    settimana = ehm.GetWeekOfYear(curd, CalendarWeekRule.FirstFourDayWeek, DayOfWeek.Monday)
                End If
            End If
            giorno_prec = month
            newstring.Append("2010")
            newstring.Append(";")
            newstring.Append(giorno1.ToString)
            newstring.Append(";")
            newstring.Append(month.ToString)
            newstring.Append(";")
            newstring.Append(settimana.ToString)
            newstring.Append(";")
            newstring.Append(giorno_settimana.ToString)
            newstring.Append(";")
            newstring.Append(ore.ToString("N0"))
            newstring.Append(";")
            temp_attuale = Val(linesplit(3))
            ' Lapse correction: with the site 500 m above the station and a gradient of 0.006 per
            ' metre, 20 °C becomes 20 - 500 × 0.006 = 17 °C.
            temp_attuale = temp_attuale - (Altezza - AltezzaStazione) * gradienteT
            newstring.Append(Str(temp_attuale).Trim)
            newstring.Append(";")
            pd2 = 0
            If useRiflettanzaMensile Then
                ' giorno1 holds the month here, so this picks that month's albedo.
                riflettanza = clProgetto.function_Albedo(ClGlobal.prog.Albedo_Mensile(giorno1 - 1))
            End If
            ore = ore - (pd2)

            ' Only the global value pd1 is passed, with diffuse and direct 0, so
            ' irradiazioneBetaGamma2 splits it with RipartisciDirettaDiffusa.
            irr = irradiazioneBetaGamma2(Latitudine, longitudine, offsetCalcolo, 2010, giorno1, month, ore + located, pd1, 0, 0, riflettanza, 180, 90, Cerfalonia, Til, Alfa, altezza_sole, coseno_teta)
            newstring.Append(Str(irr).Trim)
            newstring.Append(";")
            newstring.Append(Str(irr * Alfa).Trim)
            newstring.Append(";")
            irr = irradiazioneBetaGamma2(Latitudine, longitudine, offsetCalcolo, 2010, giorno1, month, ore + located, pd1, 0, 0, riflettanza, 90, 90, Cerfalonia, Til, Alfa, altezza_sole, coseno_teta)
            newstring.Append(Str(irr).Trim)
            newstring.Append(";")
            newstring.Append(Str(irr * Alfa).Trim)
            newstring.Append(";")
            irr = irradiazioneBetaGamma2(Latitudine, longitudine, offsetCalcolo, 2010, giorno1, month, ore + located, pd1, 0, 0, riflettanza, 0, 90, Cerfalonia, Til, Alfa, altezza_sole, coseno_teta)
            newstring.Append(Str(irr).Trim)
            newstring.Append(";")
            newstring.Append(Str(irr * Alfa).Trim)
            newstring.Append(";")
            irr = irradiazioneBetaGamma2(Latitudine, longitudine, offsetCalcolo, 2010, giorno1, month, ore + located, pd1, 0, 0, riflettanza, -90, 90, Cerfalonia, Til, Alfa, altezza_sole, coseno_teta)
            newstring.Append(Str(irr).Trim)
            newstring.Append(";")
            newstring.Append(Str(irr * Alfa).Trim)
            newstring.Append(";")
            irr = irradiazioneBetaGamma2(Latitudine, longitudine, offsetCalcolo, 2010, giorno1, month, ore + located, pd1, 0, 0, riflettanza, 0, 0, Cerfalonia, Til, Alfa, altezza_sole, coseno_teta)
            newstring.Append(Str(irr).Trim)
            newstring.Append(";")
            newstring.Append(Str(irr * Alfa).Trim)
            newstring.Append(";")
            ore = ore + (pd2)
            val_UmiditàRelativa = Val(linesplit(5))
            ' Humidity ratio from corrected temperature, field 5 relative humidity and the site
            ' height.
            val_Pressione = CalcolaUmiditàAria(temp_attuale, val_UmiditàRelativa, Altezza)
            newstring.Append(Str(val_Pressione).Trim)
            newstring.Append(";")
            newstring.Append(Str(Val(linesplit(6))).Trim)
            newstring.Append(";")
            newstring.Append(Str(Cerfalonia).Trim)
            newstring.Append(";")
            newstring.Append(Str(Til).Trim)
            newstring.Append(";")
            ' The last three columns are the global value and two zeros, so LoadData's I_sol_Dir
            ' and I_sol_Dif read 0 for these files.
            newstring.Append(Str(pd1).Trim)
            newstring.Append(";")
            newstring.Append("0")
            newstring.Append(";")
            newstring.Append("0")
            newstring.AppendLine()

        Loop
        codifica = New UTF8Encoding(False)
        My.Computer.FileSystem.WriteAllText(csvFile, newstring.ToString, False, codifica)
        FileClose(fileReader)

    End Sub

    ''' <summary>
    ''' Returns the humidity ratio in g/kg for a dry-bulb temperature in °C, relative humidity in %
    ''' and altitude in metres. Saturation pressure comes from a logarithmic polynomial in absolute
    ''' temperature, with one coefficient set below 0 °C and another at or above. Partial pressure
    ''' is saturation × RH / 100. Pressure falls with altitude, and the ratio is 0.621945 × pv /
    ''' (patm - pv) × 1000. At 20 °C, 50 % and 0 m: pvs ≈ 2339 Pa, pv ≈ 1169 Pa, and the result is
    ''' about 7.26 g/kg.
    ''' </summary>
    Private Shared Function CalcolaUmiditàAria(tbulbosecco As Double, urel As Double, halt As Double) As Double
        On Error Resume Next
        Dim c_1 As Double = -5674.5359
        Dim c_2 As Double = 6.3925247
        Dim c_3 As Double = -0.009677843
        Dim c_4 As Double = 0.00000062215701
        Dim c_5 As Double = 0.0000000020747825
        Dim c_6 As Double = -0.0000000000009484024
        Dim c_7 As Double = 4.1635019
        Dim c13 As Double = -5800.2206
        Dim c14 As Double = 1.3914993
        Dim c15 As Double = -0.048640239
        Dim c16 As Double = 0.000041764768
        Dim c17 As Double = -0.000000014452093
        Dim c18 As Double = 6.5459673
        Dim c8 As Double = 6.54
        Dim c9 As Double = 14.526
        Dim c10 As Double = 0.7389
        Dim c11 As Double = 0.09486
        Dim c12 As Double = 0.4569

        Dim c As Double
        Dim Tak As Double
        Dim Tas As Double
        Dim pvs As Double
        Dim pv As Double
        Dim patm As Double
        Dim hum As Double
        Dim hbs As Double
        Dim salrel As Double
        Dim salspe As Double
        Dim cps As Double
        Dim vs As Double

        Dim T As Double 'temperatura assoluta

        T = 273.15 + tbulbosecco
        ' The polynomial yields ln(pvs) in pascals, so Math.Exp below gives the saturation
        ' pressure directly.
        c = IIf(tbulbosecco < 0,
        c_1 / T + c_2 + c_3 * T + c_4 * T ^ 2 + c_5 * T ^ 3 + c_6 * T ^ 4 + c_7 * Math.Log(T),
        c13 / T + c14 + c15 * T + c16 * T ^ 2 + c17 * T ^ 3 + c18 * Math.Log(T))

        pvs = Math.Exp(c)
        pv = pvs * urel / 100

        Tak = Math.Log(pv / 1000)
        ' Barometric pressure for altitude halt in metres: 101325 Pa at 0 m and about 90020 Pa at
        ' 1000 m.
        patm = 101325 * (1 - 2.225577 * 10 ^ -5 * halt) ^ 5.2559

        ' Only salrel is returned. The other quantities are computed but not passed out.
        salrel = 0.621945 * pv / (patm - pv) * 1000
        salspe = 0.621945 * pvs / (patm - pvs) * 1000
        hum = salrel / salspe
        vs = 0.287042 * T * (1 + 1.607858 * salrel) / (patm / 1000)
        cps = 1 / vs

        hbs = 1.006 * tbulbosecco + (salrel * (2501 + 1.86 * tbulbosecco)) / 1000
        Tas = IIf((c8 + c9 * Tak + c10 * Tak ^ 2 + c11 * Tak ^ 3 + c12 * (pv / 1000) ^ 0.1984 > 0), (c8 + c9 * Tak + c10 * Tak ^ 2 + c11 * Tak ^ 3 + c12 * (pv / 1000) ^ 0.1984), 6.09 + (12.608 * Tak) + (0.4959 * Tak ^ 2))
        Return salrel
    End Function

    ''' <summary>
    ''' Returns the total irradiance in W/m², clamped to 0..1300, on a surface with azimuth gamma_ic
    ''' and tilt beta_ic for the hour nora of the given date. Global horizontal Gsol_g, when
    ''' nonzero, is first split into direct (G_sol_b) and diffuse (G_sol_d). The beam part uses the
    ''' incidence cosine. The sky diffuse part combines the coefficients of a clCieloPerez built
    ''' from clearness and brightness, and a ground-reflected term uses RhoGrnd. Through ByRef it
    ''' gives altitude and azimuth in radians, the direct share, and the diffuse and direct parts on
    ''' the surface.
    ''' </summary>
    Public Shared Function irradiazioneBetaGamma2(Dlat As Double, Dlong As Double, TimeZone As Double, nanno As Integer, nmese As Integer, ngiorno As Integer, nora As Double, Gsol_g As Double, G_sol_d As Double, G_sol_b As Double, RhoGrnd As Double, gamma_ic As Double, beta_ic As Double, ByRef alfa As Double, ByRef fi As Double, ByRef alfadiretta As Double, ByRef Calcdiftotirr As Double, ByRef Calcdirtotirr As Double) As Double
        'bt beta_ic; gt gamma_ic; bs beta_sol; gs gamma_sol

        On Error Resume Next
        Dim convRad2Deg As Double

        Dim DeltaRad As Double
        Dim CosThetasRad As Double
        Dim OhmRad As Double

        Dim alfaRad As Double
        Dim alfa1 As Double
        Dim m1 As Double

        Dim cosAlfa2 As Double
        Dim CosTheta_ic_ As Double

        Dim S_gam As Double

        Dim alfarad_elev As Double

        Dim nt As clCieloPerez

        ' The diffuse and direct outputs are cleared first, so a night hour returns them as 0.
        Calcdiftotirr = 0
        Calcdirtotirr = 0
        ' A year of 0 falls back to 2010. Only the day of the year derived from the date is used
        ' afterwards.
        If nanno = 0 Then nanno = 2010
        Dim t1 As New DateTime(nanno, nmese, ngiorno)
        Dim giornoanno As Integer = t1.DayOfYear
        convRad2Deg = 180 / Math.PI

        'qui estrapola la declinazione
        DeltaRad = Declinazione(giornoanno)

        'qui calcola l'angolo orario 
        OhmRad = AngoloOrario(giornoanno, nora, TimeZone, Dlong)
        ' CosThetasRad holds the sine of the solar altitude, and lalt is that altitude in degrees.
        CosThetasRad = SinAlpha_sol(giornoanno, nora, TimeZone, Dlong, Dlat)
        Dim lalt As Double = Gradi(Math.Asin(CosThetasRad))
        ' With the sun below the horizon the function returns 0 before alfa, fi and alfadiretta
        ' are assigned. Callers reusing the same variables keep the previous hour's values for
        ' those three.
        If lalt < 0.0001 Then
            lalt = 0
            CosThetasRad = 0
            Return 0
        End If
        Dim azzeck As Double
        ' Relative air mass. Above 10° it is 1/sin(h), e.g. 2 at 30°. Below 10° a correction keeps
        ' it finite, giving about 10.3 at 5°.
        If lalt < 10 Then
            azzeck = 1 / (Math.Sin(Radianti(lalt)) + 0.15 * (lalt + 3.885) ^ (-1.253))
        Else
            azzeck = 1 / Math.Sin(Radianti(lalt))
        End If
        Dim g_sc As Double = 1370
        ' Extraterrestrial irradiance varying over the year around 1370 W/m², about 1415 on day 1.
        Dim G_onc As Double = g_sc * (1 + 0.033 * Math.Cos(Radianti(360 / 365 * giornoanno)))
        ' Zenith angle in degrees, passed to clCieloPerez.
        Dim clez As Double = 90 - lalt

        'angolo di incidenza diretta
        'qui calcola il sin(teta orizz_pieni)
        alfaRad = Math.Cos(Radianti(DeltaRad)) * Math.Sin(Radianti(180 - OhmRad)) / Math.Cos(Math.Asin(CosThetasRad))

        'qui calcola il cos(teta orizz_pieni)
        cosAlfa2 = (Math.Cos(Radianti(Dlat)) * Math.Sin(Radianti(DeltaRad)) + Math.Sin(Radianti(Dlat)) * Math.Cos(Radianti(DeltaRad)) * Math.Cos(Radianti(180 - OhmRad))) / Math.Cos(Math.Asin(CosThetasRad))

        'qui calcola teta_orizz
        alfa1 = Gradi(Math.Asin(Math.Cos(Radianti(DeltaRad)) * Math.Sin(Radianti(180 - OhmRad)) / Math.Cos(Math.Asin(CosThetasRad))))

        'qui trova il segno
        alfarad_elev = alfa1
        m1 = cosAlfa2
        ' Resolves the azimuth quadrant from the sign of the cosine term m1 and the sine term.
        ' With alfa1 = 30, a positive cosine gives 150 and a negative cosine gives 30. A positive
        ' cosine with a negative sine gives -(180 + alfa1).
        S_gam = If(m1 > 0 And alfaRad >= 0, 180 - alfarad_elev, If(m1 < 0, alfarad_elev, -(180 + alfarad_elev)))

        'angolo di incidenza_elevazione
        'qui calcola il cos(theta_ic)
        CosTheta_ic_ = 0
        ' No beam is counted when the surface azimuth is more than 90° from alfa1. For example,
        ' gamma_ic 180 with alfa1 30 gives 150, so the direct term is 0.
        Select Case gamma_ic - alfa1
            Case Is < -90
                CosTheta_ic_ = 0
            Case Is > 90
                CosTheta_ic_ = 0
            Case Else
                CosTheta_ic_ = CosTeta_sol_ic(DeltaRad, OhmRad, Dlat, gamma_ic, beta_ic)
        End Select

        alfarad_elev = Gradi(Math.Acos(CosTheta_ic_))

        'coefficiente di torbolenza
        'qui calcola la massa d'aria
        m1 = 1.104
        If Gsol_g <> 0 Then
            ' The split overwrites the ByVal direct and diffuse inputs, so when a global value is
            ' given the caller's direct and diffuse arguments are ignored.
            RipartisciDirettaDiffusa(giornoanno, nora, TimeZone, Dlong, Dlat, Gsol_g, G_sol_b, G_sol_d, False)
        End If
        ' Clearness is ((diffuse + direct) / diffuse + 1.104 × h³) / (1 + 1.104 × h³) with h the
        ' altitude in radians, or 999 with no diffuse. Brightness is air mass × diffuse /
        ' extraterrestrial, or 0 with no diffuse.
        nt = New clCieloPerez(IIf(G_sol_d > 0, ((G_sol_d + G_sol_b) / G_sol_d + m1 * ((Radianti(lalt)) ^ 3)) / (1 + m1 * ((Radianti(lalt)) ^ 3)), 999), G_sol_d, IIf(G_sol_d > 0, azzeck * G_sol_d / G_onc, 0), clez, CosTheta_ic_)
        Dim Calcdirctto As Double = IIf(CosTheta_ic_ > 0, G_sol_b * CosTheta_ic_, 0)
        ' Sky diffuse on the tilted surface: an isotropic part weighted by 1 - F1 and the view
        ' factor (1 + cos β)/2, a circumsolar part F1·A/B and a horizon part F2·sin β. It is 0
        ' when there is no diffuse.
        Dim Calcdiftot As Double = IIf(G_sol_d > 0, G_sol_d * ((1 - nt.F1) * (1 + Math.Cos(Radianti(beta_ic))) / 2 + nt.F1 * nt.A / nt.B + nt.F2 * Math.Sin(Radianti(beta_ic))), 0)
        ' Ground-reflected part. For a horizontal surface (β = 0) the factor (1 - cos β)/2 is 0,
        ' and for a vertical one it is 0.5 × RhoGrnd × global horizontal.
        Dim Calcdiffijktirr As Double = (G_sol_d + G_sol_b * Math.Sin(Radianti(lalt))) * RhoGrnd * (1 - Math.Cos(Radianti(beta_ic))) / 2
        Dim Calcdirijktirr As Double = G_sol_d * nt.F1 * nt.A / nt.B
        ' The circumsolar share moves from the diffuse total to the direct total, so their sum is
        ' unchanged.
        Calcdiftotirr = Calcdiftot - Calcdirijktirr + Calcdiffijktirr
        Calcdirtotirr = Calcdirctto + Calcdirijktirr
        ' A negative diffuse result zeroes both parts, and the hour then contributes nothing.
        If Calcdiftotirr < 0 Then Calcdiftotirr = 0 : Calcdirtotirr = 0

        Dim Calcirrtottirr As Double = Calcdirtotirr + Calcdiftotirr
        If Calcirrtottirr > 1300 Then Calcirrtottirr = 1300
        If Calcirrtottirr < 0 Then Calcirrtottirr = 0

        ' lalt is in degrees and convRad2Deg is 180/π, so alfa and fi come out in radians.
        alfa = lalt / convRad2Deg
        fi = S_gam / convRad2Deg

        ' Direct share of the clamped total, left at 0 when the total or the direct part is not
        ' positive.
        If Calcirrtottirr > 0 AndAlso Calcdirtotirr / Calcirrtottirr > 0 Then alfadiretta = Calcdirtotirr / Calcirrtottirr Else alfadiretta = 0

        Return Calcirrtottirr
    End Function

    Friend Shared Function Radianti(angolo As Double) As Double
        Return angolo * Math.PI / 180
    End Function
    Friend Shared Function Gradi(angolo As Double) As Double
        Return angolo * 180 / Math.PI
    End Function
    ''' <summary>
    ''' Solar declination in degrees as a three-harmonic Fourier series in the day angle 360 × n /
    ''' 365. Day 172 gives about 23.44°. Callers convert with Radianti before using trigonometric
    ''' functions.
    ''' </summary>
    Friend Shared Function Declinazione(DayOfYear As Integer) As Double
        'qui calcola delta
        On Error Resume Next
        Dim giornoX As Double = (360 / 365) * DayOfYear

        Dim Dec As Double = 0.33281 - 22.984 * Math.Cos(Radianti(giornoX)) - 0.3499 * Math.Cos(Radianti(2 * giornoX)) - 0.1398 * Math.Cos(Radianti(3 * giornoX)) + 3.7872 * Math.Sin(Radianti((1 * giornoX))) + 0.03205 * Math.Sin(Radianti(2 * giornoX)) + 0.07187 * Math.Sin(Radianti(3 * giornoX))

        Return Dec

    End Function

    ''' <summary>
    ''' Hours between the time-zone meridian and the local meridian. Time zone 1 at longitude 15°
    ''' gives 0.
    ''' </summary>
    Private Shared Function TimeShift(timeZone As Double, longitudine As Double) As Double
        On Error Resume Next
        Dim tz As Double = timeZone - longitudine / 15
        Return tz
    End Function

    ''' <summary>
    ''' Hour angle in degrees, positive before solar noon, wrapped into -180..180. The equation of
    ''' time in minutes uses piecewise formulas by day of year. The clock hour is corrected by it
    ''' and by TimeShift, and the angle is 15 × (12.5 - corrected hour).
    ''' </summary>
    Private Shared Function AngoloOrario(DayOfYear As Integer, hour As Double, timeZone As Double, longitudine As Double) As Double
        On Error Resume Next
        Dim EoT As Double
        ' Equation of time in minutes, e.g. day 1 gives 2.6 + 0.44 = 3.04.
        If DayOfYear < 21 Then EoT = 2.6 + 0.44 * DayOfYear
        If DayOfYear >= 21 And DayOfYear < 136 Then EoT = 5.2 + 9 * Math.Cos((DayOfYear - 43) * 0.0357)
        If DayOfYear >= 136 And DayOfYear < 241 Then EoT = 1.4 - 5 * Math.Cos((DayOfYear - 135) * 0.0449)
        If DayOfYear >= 241 And DayOfYear < 336 Then EoT = -6.3 - 10 * Math.Cos((DayOfYear - 306) * 0.036)
        If DayOfYear >= 336 Then EoT = 0.45 * (DayOfYear - 359)

        'qui calcola l'angolo orario 
        Dim t0 As Double = (hour - EoT / 60) - TimeShift(timeZone, longitudine)
        ' With no equation-of-time or longitude correction, hour 12 gives 7.5°, 12.5 gives 0° and
        ' 13 gives -7.5°.
        Dim Ohm As Double = 15 * (12.5 - t0)
        ' Wrapping keeps the angle in -180..180, so 190 becomes -170.
        If (Ohm > 180) Then Ohm = Ohm - 360
        If (Ohm < -180) Then Ohm = Ohm + 360
        Return Ohm
    End Function

    ''' <summary>
    ''' Day and hour form: computes declination and hour angle, then delegates to the angle-based
    ''' overload.
    ''' </summary>
    Private Shared Function CosTeta_sol_ic(DayOfYear As Integer, hour As Integer, timeZone As Double, longitudine As Double, latitudine As Double, gamma_ic As Double, beta_ic As Double) As Double
        Dim declination As Double = Declinazione(DayOfYear)
        Dim Ohm As Double = AngoloOrario(DayOfYear, hour, timeZone, longitudine)
        Return CosTeta_sol_ic(declination, Ohm, latitudine, gamma_ic, beta_ic)
    End Function

    ''' <summary>
    ''' Cosine of the incidence angle between the sun and a surface with tilt beta_ic and azimuth
    ''' gamma_ic, all angles in degrees. With beta_ic 0 only the first and third terms remain, equal
    ''' to the sine of the solar altitude. A negative result means the sun is behind the surface.
    ''' </summary>
    Private Shared Function CosTeta_sol_ic(declination As Double, Ohm As Double, latitudine As Double, gamma_ic As Double, beta_ic As Double) As Double
        On Error Resume Next
        Dim ctz As Double

        'qui calcola se il sole supera l'est - ovest calcolando
        'il cos(teta sole di incidenza)
        ctz = Math.Sin(Radianti(declination)) * Math.Sin(Radianti(latitudine)) *
                        Math.Cos(Radianti(beta_ic)) - Math.Sin(Radianti(declination)) *
                        Math.Cos(Radianti(latitudine)) *
                        Math.Sin(Radianti(beta_ic)) *
                        Math.Cos(Radianti(gamma_ic)) + Math.Cos(Radianti(declination)) *
                        Math.Cos(Radianti(latitudine)) *
                        Math.Cos(Radianti(beta_ic)) *
                        Math.Cos(Radianti(Ohm)) + Math.Cos(Radianti(declination)) *
                        Math.Sin(Radianti(latitudine)) *
                        Math.Sin(Radianti(beta_ic)) *
                        Math.Cos(Radianti(gamma_ic)) *
                        Math.Cos(Radianti(Ohm)) + Math.Cos(Radianti(declination)) *
                        Math.Sin(Radianti(beta_ic)) *
                        Math.Sin(Radianti(gamma_ic)) *
                        Math.Sin(Radianti(Ohm))
        Return ctz
    End Function

    ''' <summary>
    ''' Day and hour form: computes declination and hour angle, then delegates to the angle-based
    ''' overload.
    ''' </summary>
    Private Shared Function SinAlpha_sol(DayOfYear As Integer, hour As Double, timeZone As Double, longitudine As Double, latitudine As Double) As Double
        Dim declination As Double = Declinazione(DayOfYear)
        Dim Ohm As Double = AngoloOrario(DayOfYear, hour, timeZone, longitudine)
        Return SinAlpha_sol(declination, Ohm, latitudine)
    End Function

    ''' <summary>
    ''' Sine of the solar altitude from declination, latitude and hour angle in degrees. It is
    ''' negative when the sun is under the horizon.
    ''' </summary>
    Private Shared Function SinAlpha_sol(declination As Double, Ohm As Double, latitudine As Double) As Double
        On Error Resume Next
        Dim ctz As Double

        'qui calcola il seno dell'altezza solare
        ctz = Math.Sin(Radianti(declination)) * Math.Sin(Radianti(latitudine)) +
              Math.Cos(Radianti(declination)) * Math.Cos(Radianti(latitudine)) *
              Math.Cos(Radianti(Ohm))
        Return ctz
    End Function

    ''' <summary>
    ''' Solar altitude in radians, with any value under 0.0001° (including all night hours) set to
    ''' 0.
    ''' </summary>
    Private Shared Function AlphaSole(DayOfYear As Integer, hour As Integer, timeZone As Double, longitudine As Double, latitudine As Double) As Double

        Dim alfa As Double = Gradi(Math.Asin(SinAlpha_sol(DayOfYear, hour, timeZone, longitudine, latitudine)))
        If alfa < 0.0001 Then
            alfa = 0
        End If
        Return Radianti(alfa)
    End Function

    ''' <summary>
    ''' Solar azimuth in radians, using the same arcsine and quadrant rule as
    ''' irradiazioneBetaGamma2, so both give identical angles for the same hour.
    ''' </summary>
    Private Shared Function PhiSole(DayOfYear As Integer, hour As Integer, timeZone As Double, longitudine As Double, latitudine As Double)
        On Error Resume Next
        Dim declination As Double = Declinazione(DayOfYear)
        Dim Ohm As Double = AngoloOrario(DayOfYear, hour, timeZone, longitudine)
        Dim alt As Double = SinAlpha_sol(DayOfYear, hour, timeZone, longitudine, latitudine)
        Dim alfa1 As Double = Gradi(Math.Asin(Math.Cos(Radianti(declination)) * Math.Sin(Radianti(180 - Ohm)) / Math.Cos(Math.Asin(alt))))
        Dim m As Double = Math.Cos(Radianti(declination)) * Math.Sin(Radianti(180 - Ohm)) / Math.Cos(Math.Asin(alt))
        Dim m1 As Double = (Math.Cos(Radianti(latitudine)) * Math.Sin(Radianti(declination)) + Math.Sin(Radianti(latitudine)) * Math.Cos(Radianti(declination)) * Math.Cos(Radianti(180 - Ohm))) / Math.Cos(Math.Asin(alt))
        Dim S_gam As Double
        S_gam = If(m1 > 0 And m >= 0, 180 - alfa1, If(m1 < 0, alfa1, -(180 + alfa1)))
        Return Radianti(S_gam)
    End Function

    ''' <summary>
    ''' Splits global horizontal irradiance into beam irradiance on a plane normal to the sun
    ''' (diretta) and diffuse horizontal (diffusa) for one hour. The clearness index kt is global /
    ''' extraterrestrial. The diffuse fraction follows three ranges of kt unless the project's
    ''' logistic option is active. Beam is the remainder divided by the sine of the altitude. Both
    ''' outputs are left unchanged when radiazione is 0.
    ''' </summary>
    Private Shared Sub RipartisciDirettaDiffusa(DayOfYear As Integer, hour As Double, timeZone As Double, longitudine As Double, latitudine As Double, radiazione As Double, ByRef diretta As Double, ByRef diffusa As Double, Optional appendiceNaevlarix As Boolean = False)

        On Error Resume Next
        If radiazione <> 0 Then
            ' Extraterrestrial irradiance, the same expression as G_onc in irradiazioneBetaGamma2.
            Dim G_onc2 As Double = 1370 * (1 + 0.033 * Math.Cos(Radianti(360 / 365 * DayOfYear)))
            Dim indice As Double = radiazione / G_onc2
            ' The logistic form is used only when the project flag is on and appendiceNaevlarix is
            ' True. For an index of 0.5 it gives 1 / (1 + e^-0.7) ≈ 0.668.
            If If(IsNothing(ClGlobal.prog), False, ClGlobal.prog.kt_naevlarix_abilitato) AndAlso appendiceNaevlarix Then
                diffusa = (1 / (1 + (2.718281828459045 ^ -(5 - 8.6 * indice)))) * radiazione
            Else
                ' Piecewise diffuse fraction. At kt 0.5 the polynomial gives about 0.659, so 400
                ' W/m² global has about 263.7 W/m² diffuse. Above 0.8 the fraction is fixed at
                ' 0.165.
                If indice <= 0.22 Then
                    diffusa = radiazione * (1 - 0.09 * indice)
                Else
                    If indice > 0.22 And indice <= 0.8 Then
                        diffusa = radiazione * (0.9511 - 0.1604 * indice + 4.388 * indice ^ 2 - 16.638 * indice ^ 3 + 12.336 * indice ^ 4)
                    Else
                        If indice > 0.8 Then
                            diffusa = radiazione * 0.165
                        End If
                    End If
                End If
            End If
            Dim d As Double = SinAlpha_sol(DayOfYear, hour, timeZone, longitudine, latitudine)
            ' Horizontal beam is converted to beam normal. In the example, 136.3 W/m² with a sine
            ' of altitude of 0.5 gives 272.6 W/m².
            diretta = (radiazione - diffusa) / d
            ' Near the horizon the division grows without bound. Results above 1000 become 0 if
            ' the sine is under 0.001, and 1000 otherwise.
            If diretta > 1000 Then
                If d < 0.001 Then
                    diretta = 0
                Else
                    diretta = 1000
                End If
            End If
            If diffusa < 0 Then diffusa = 0

        Else

        End If

    End Sub

    ''' <summary>
    ''' Checks a series for missing hours and week jumps and returns True only if no message was
    ''' produced. All messages are joined into errore. Series of 24 records or fewer, or Nothing,
    ''' get a message asking to update the municipality's climate data.
    ''' </summary>
    Public Shared Function checkData(dati() As clEN_ISO_DIS_52016_Climate, ByRef errore As String) As Boolean
        On Error Resume Next
        Dim sb As New StringBuilder
        Dim trovatoPrimo As Boolean
        Dim ott As Integer
        If dati Is Nothing OrElse dati.Length <= 24 Then
            sb.AppendLine("Per il calcolo dinamico orario è necessario aggiornare i dati climatici del comune." & vbNewLine &
                          "Per farlo accedi al menù Relazione -> Comune -> Aggiorna")
        Else
            Dim stringaW0 As String = ""
            Dim stringaW As String = ""
            Dim weekL1 As Integer = dati(0).week
            For i As Integer = 0 To dati.Length - 1
                ' Hour checking starts at the first record with hour 1. From there the expected
                ' hour advances by one per record and wraps from 24 to 1, whatever the record
                ' holds.
                If Not trovatoPrimo AndAlso dati(i).hour = 1 Then
                    trovatoPrimo = True
                    ott = 1
                End If
                If trovatoPrimo Then
                    'controllo se l'ora è mancante
                    If Not dati(i).hour = ott Then
                        sb.AppendLine(String.Format(My.Resources.Step_0_Week_1_some_data_is_mis, (i + 1).ToString(), dati(i).week.ToString))
                    End If
                    ott = ott + 1 'aumento l'ora attesa
                    If ott > 24 Then ott = 1 'se arrivo a 24 ore la resetto
                End If

                'controllo che non ci sia un salto di settimane
                If Not dati(i).week = weekL1 Then
                    ' Week changes are reported when the week goes backwards or skips more than
                    ' one, e.g. 10 to 12 or 12 to 11. Jumps of 20 or more, such as 52 to 1 at a
                    ' year boundary, are ignored.
                    If Math.Abs(dati(i).week - weekL1) < 20 Then
                        If dati(i).week - weekL1 > 1 OrElse dati(i).week - weekL1 < 0 Then
                            stringaW0 = String.Format(My.Resources.Step_0_Week_1_there_is_a_gap_i, (i + 1).ToString(), dati(i).week.ToString)
                            ' A message identical to the previous week message is not repeated.
                            If Not stringaW = stringaW0 Then sb.AppendLine(stringaW0)
                            stringaW = stringaW0
                        End If
                    End If
                End If
                weekL1 = dati(i).week
            Next
        End If
        errore = sb.ToString
        Return errore = ""
    End Function

    ''' <summary>
    ''' Checks that every 24th record falls exactly one day after the previous one, assuming 24
    ''' records per day from dati(0). Up to 10 missing days are listed, and it returns True only if
    ''' none are found.
    ''' </summary>
    Public Shared Function checkData_DayByDay(ByRef dati() As clEN_ISO_DIS_52016_Climate, ByRef errore As String) As Boolean
        On Error Resume Next
        Dim sb As New StringBuilder
        If dati Is Nothing OrElse dati.Length <= 24 Then
            sb.AppendLine("Per il calcolo dinamico orario è necessario aggiornare i dati climatici del comune." & vbNewLine &
                          "Per farlo accedi al menù Relazione -> Comune -> Aggiorna")
        Else
            Dim dataAttesa As DateTime = dati(0).Data
            Dim primoErrore As Boolean = True
            Dim countError As Integer = 10

            ' With dati(0) at hour 1 of 1 January (Data 00:00), dati(24) is expected at 00:00 on 2
            ' January.
            For i As Integer = 0 To dati.Length - 1 Step 24
                Dim dato As clEN_ISO_DIS_52016_Climate = dati(i)
                If dataAttesa = dato.Data Then
                    dataAttesa = dataAttesa.AddDays(+1)
                Else
                    If primoErrore Then
                        primoErrore = False
                        sb.AppendLine("I dati climatici importati sono incompleti. Mancano i valori riferiti ai giorni seguenti:")
                    End If

                    ' Lists each expected day until the record's date is reached. countError caps
                    ' the list at 10 entries across the whole series.
                    While Not dataAttesa = dato.Data And countError > 0
                        sb.AppendLine(" - " & dataAttesa.ToString("dd MMMM"))
                        dataAttesa = dataAttesa.AddDays(+1)
                        countError -= 1
                    End While
                    If countError <= 0 Then Exit For
                    ' Once the gap is listed, the expected date moves past the found record, e.g.
                    ' a gap before 5 March continues by expecting 6 March.
                    dataAttesa = dataAttesa.AddDays(+1)
                    dato = Nothing
                End If
            Next
        End If
        errore = sb.ToString
        Return errore = ""
    End Function

    ''' <summary>
    ''' Reads a fixed semicolon file and returns a 31×24 matrix of the field-4 values of one month,
    ''' by day of month and hour. Negative or missing values are stored as 0. When an hour is
    ''' skipped, the previous hour's value is copied into the next slot.
    ''' </summary>
    Private Shared Function leggiRadiazione(mese As Integer) As Double(,)
        On Error Resume Next
        Dim matrice(30, 23) As Double
        Dim fileReader As Integer
        fileReader = FreeFile()
        Dim fileSource As String = "C:\Users\utente\Desktop\sole_dubai2.csv"
        FileOpen(fileReader, fileSource, OpenMode.Input)
        Dim contatore As Integer = 0
        ' Skips the header line.
        LineInput(fileReader)

        Dim linesplit() As String
        Dim indice2 As Integer
        Dim indice As Integer
        Dim oreRef As Integer = -1

        Do While Not EOF(fileReader) = True
            contatore = contatore + 1
            Dim intStringa As String = LineInput(fileReader)
            linesplit = Split(intStringa, ";")
            Dim tempDate As Date = CDate(linesplit(0))
            ' Rows of other months are skipped, but they still advance contatore.
            If Not tempDate.Month = mese Then Continue Do
            Dim orario As String = linesplit(1)
            indice2 = tempDate.Day - 1
            indice = orario.Split(":"c)(0)
            Dim valore As Double = 0
            If IsNumeric(linesplit(4)) Then
                valore = Val(linesplit(4))
            End If
            If valore < 0 Then valore = 0
            matrice(indice2, indice) = valore
            ' Gap filling: after hour 5 a row for hour 7 copies hour 5's value into slot 6. No
            ' fill happens after hour 23.
            If Not oreRef = 23 Then
                If Not oreRef + 1 = indice Then
                    matrice(indice2, oreRef + 1) = matrice(indice2, oreRef)
                End If
            End If

            oreRef = indice

        Loop

        FileClose(fileReader)

        Return matrice
    End Function

    ''' <summary>
    ''' MemberwiseClone copies all value fields, and the three dictionaries are then re-created from
    ''' the originals. Changing entries on the copy cannot alter this instance.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        Dim ob As clEN_ISO_DIS_52016_Climate = DirectCast(MemberwiseClone(), clEN_ISO_DIS_52016_Climate)
        If I_sol_All IsNot Nothing Then ob.I_sol_All = New Dictionary(Of String, Double)(I_sol_All)
        If I_sol_dir_All IsNot Nothing Then ob.I_sol_dir_All = New Dictionary(Of String, Double)(I_sol_dir_All)
        If I_sol_dif_All IsNot Nothing Then ob.I_sol_dif_All = New Dictionary(Of String, Double)(I_sol_dif_All)
        Return ob
    End Function

    ''' <summary>
    ''' Returns no schema. ReadXml and WriteXml define the element format themselves.
    ''' </summary>
    Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
        Return (Nothing)
    End Function
    ''' <summary>
    ''' Reads one "c" element written by WriteXml. Attributes not present keep the instance's
    ''' current values, which on a fresh instance means 0. The reader is left past the element,
    ''' including an explicit end tag if one follows.
    ''' </summary>
    Public Sub ReadXml(reader As Xml.XmlReader) Implements IXmlSerializable.ReadXml
        On Error Resume Next
        ' Anything other than a "c" element is left unread.
        If reader.Name = "c" Then
            If reader.MoveToAttribute("d") Then day = reader.GetAttribute("d")
            If reader.MoveToAttribute("l") Then monthday = reader.GetAttribute("l")
            If reader.MoveToAttribute("ho") Then hour = reader.GetAttribute("ho")
            If reader.MoveToAttribute("w") Then week = reader.GetAttribute("w")
            If reader.MoveToAttribute("m") Then month = reader.GetAttribute("m")
            If reader.MoveToAttribute("y") Then year = reader.GetAttribute("y")
            ' Temperature, wind and humidity are always written by WriteXml, so they are read
            ' without a presence check. Val parses the dot decimals that Str produces in any
            ' culture.
            tetae_air = Val(reader.GetAttribute("t"))
            vw = Val(reader.GetAttribute("v"))
            H = Val(reader.GetAttribute("h"))
            If reader.MoveToAttribute("i1") Then I_sol_N = Val(reader.GetAttribute("i1"))
            If reader.MoveToAttribute("i2") Then I_sol_S = Val(reader.GetAttribute("i2"))
            If reader.MoveToAttribute("i3") Then I_sol_E = Val(reader.GetAttribute("i3"))
            If reader.MoveToAttribute("i4") Then I_sol_W = Val(reader.GetAttribute("i4"))
            If reader.MoveToAttribute("i5") Then I_sol_H = Val(reader.GetAttribute("i5"))

            If reader.MoveToAttribute("i1d") Then I_sol_N_Dir = Val(reader.GetAttribute("i1d"))
            If reader.MoveToAttribute("i2d") Then I_sol_S_Dir = Val(reader.GetAttribute("i2d"))
            If reader.MoveToAttribute("i3d") Then I_sol_E_Dir = Val(reader.GetAttribute("i3d"))
            If reader.MoveToAttribute("i4d") Then I_sol_W_Dir = Val(reader.GetAttribute("i4d"))
            If reader.MoveToAttribute("i5d") Then I_sol_H_Dir = Val(reader.GetAttribute("i5d"))
            If reader.MoveToAttribute("i6d") Then I_sol = Val(reader.GetAttribute("i6d"))
            If reader.MoveToAttribute("i7d") Then I_sol_Dir = Val(reader.GetAttribute("i7d"))
            If reader.MoveToAttribute("i8d") Then I_sol_Dif = Val(reader.GetAttribute("i8d"))
            If reader.MoveToAttribute("a") Then Alfa = Val(reader.GetAttribute("a"))
            If reader.MoveToAttribute("f") Then Fi = Val(reader.GetAttribute("f"))
            If reader.MoveToAttribute("q") Then AlfaDiretta = Val(reader.GetAttribute("q"))
            Tailored = False
            If reader.MoveToAttribute("tt") Then
                ' WriteXml stores Tailored as "True". Val of that is 0, so the case-insensitive
                ' text comparison is what sets the flag, while numeric nonzero values also count.
                Tailored = Not Val(reader.GetAttribute("tt")) = 0 OrElse String.Equals(reader.GetAttribute("tt"), Boolean.TrueString, StringComparison.OrdinalIgnoreCase)
            Else
                Tailored = False
            End If
            ' Consumes the start tag. For an element written with a separate end tag, the check
            ' below consumes that too.
            reader.ReadStartElement("c")
            If reader.Name = "c" And reader.NodeType = XmlNodeType.EndElement Then
                reader.ReadEndElement()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the record as one "c" element with short attributes. Zero or negative values are
    ''' omitted, and ReadXml reads them back as the default 0, so a round trip keeps zero and
    ''' positive values. Temperature, wind and humidity are always written, since they can be
    ''' negative.
    ''' </summary>
    Public Sub WriteXml(writer As Xml.XmlWriter) Implements IXmlSerializable.WriteXml
        On Error Resume Next

        writer.WriteStartElement("c")
        If day > 0 Then writer.WriteAttributeString("d", day)
        If monthday > 0 Then writer.WriteAttributeString("l", monthday)
        If hour > 0 Then writer.WriteAttributeString("ho", hour)
        If week > 0 Then writer.WriteAttributeString("w", week)
        If month > 0 Then writer.WriteAttributeString("m", month)
        If year > 0 Then writer.WriteAttributeString("y", year)

        ' Str uses a dot decimal separator and a leading space for non-negative numbers, hence
        ' Trim.
        writer.WriteAttributeString("t", Str(tetae_air).Trim)
        writer.WriteAttributeString("v", Str(vw).Trim)
        writer.WriteAttributeString("h", Str(H).Trim)

        If I_sol_N > 0 Then writer.WriteAttributeString("i1", Str(I_sol_N).Trim)
        If I_sol_S > 0 Then writer.WriteAttributeString("i2", Str(I_sol_S).Trim)
        If I_sol_E > 0 Then writer.WriteAttributeString("i3", Str(I_sol_E).Trim)
        If I_sol_W > 0 Then writer.WriteAttributeString("i4", Str(I_sol_W).Trim)
        If I_sol_H > 0 Then writer.WriteAttributeString("i5", Str(I_sol_H).Trim)

        If I_sol_N_Dir > 0 Then writer.WriteAttributeString("i1d", Str(I_sol_N_Dir).Trim)
        If I_sol_S_Dir > 0 Then writer.WriteAttributeString("i2d", Str(I_sol_S_Dir).Trim)
        If I_sol_E_Dir > 0 Then writer.WriteAttributeString("i3d", Str(I_sol_E_Dir).Trim)
        If I_sol_W_Dir > 0 Then writer.WriteAttributeString("i4d", Str(I_sol_W_Dir).Trim)
        If I_sol_H_Dir > 0 Then writer.WriteAttributeString("i5d", Str(I_sol_H_Dir).Trim)
        If I_sol > 0 Then writer.WriteAttributeString("i6d", Str(I_sol).Trim)
        If I_sol_Dir > 0 Then writer.WriteAttributeString("i7d", Str(I_sol_Dir).Trim)
        If I_sol_Dif > 0 Then writer.WriteAttributeString("i8d", Str(I_sol_Dif).Trim)
        If Alfa > 0 Then writer.WriteAttributeString("a", Str(Alfa).Trim)
        ' Azimuth can be negative, so it is written whenever it is nonzero rather than only when
        ' positive.
        If Fi <> 0 Then writer.WriteAttributeString("f", Str(Fi).Trim)
        If AlfaDiretta > 0 Then writer.WriteAttributeString("q", Str(AlfaDiretta).Trim)
        If Tailored Then writer.WriteAttributeString("tt", Tailored)
        writer.WriteEndElement()
    End Sub

    ''' <summary>
    ''' Writes 6 Int32 values, 19 doubles and a Boolean (177 bytes) in a fixed order. caricaBinario
    ''' must read the same fields in the same order, and any field added here must be added there in
    ''' the same position.
    ''' </summary>
    Public Sub salvaBinario(objbw As System.IO.BinaryWriter)
        On Error Resume Next
        With objbw
            .Write(day)
            .Write(monthday)
            .Write(hour)
            .Write(week)
            .Write(month)
            .Write(year)
            .Write(tetae_air)
            .Write(vw)
            .Write(H)

            .Write(I_sol_N)
            .Write(I_sol_S)
            .Write(I_sol_E)
            .Write(I_sol_W)
            .Write(I_sol_H)

            .Write(I_sol_N_Dir)
            .Write(I_sol_S_Dir)
            .Write(I_sol_E_Dir)
            .Write(I_sol_W_Dir)
            .Write(I_sol_H_Dir)
            .Write(I_sol)
            .Write(I_sol_Dir)
            .Write(I_sol_Dif)
            .Write(Alfa)
            .Write(Fi)
            .Write(AlfaDiretta)
            .Write(Tailored)
        End With

    End Sub
    ''' <summary>
    ''' Reads the layout written by salvaBinario in the same order. A shorter stream makes the
    ''' remaining reads fail, and On Error Resume Next skips them, leaving those fields unchanged.
    ''' </summary>
    Public Sub caricaBinario(objbw As IO.BinaryReader)
        On Error Resume Next
        With objbw
            day = .ReadInt32
            monthday = .ReadInt32
            hour = .ReadInt32
            week = .ReadInt32
            month = .ReadInt32
            year = .ReadInt32
            tetae_air = .ReadDouble
            vw = .ReadDouble
            H = .ReadDouble

            I_sol_N = .ReadDouble
            I_sol_S = .ReadDouble
            I_sol_E = .ReadDouble
            I_sol_W = .ReadDouble
            I_sol_H = .ReadDouble

            I_sol_N_Dir = .ReadDouble
            I_sol_S_Dir = .ReadDouble
            I_sol_E_Dir = .ReadDouble
            I_sol_W_Dir = .ReadDouble
            I_sol_H_Dir = .ReadDouble

            I_sol = .ReadDouble
            I_sol_Dir = .ReadDouble
            I_sol_Dif = .ReadDouble

            Alfa = .ReadDouble
            Fi = .ReadDouble
            AlfaDiretta = .ReadDouble
            Tailored = .ReadBoolean
        End With
    End Sub

End Class

End Namespace

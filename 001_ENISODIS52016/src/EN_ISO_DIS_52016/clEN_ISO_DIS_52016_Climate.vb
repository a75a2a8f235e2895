' Converts hourly weather files in several layouts into one semicolon-separated climate file,
' loads that file back as a list of hourly records, and checks a loaded series for gaps. A
' converter typically reads its source line by line, derives week and weekday counters, and calls
' irradiazioneBetaGamma2 for five planes (four vertical orientations and the horizontal) to get
' plane irradiance and its direct share. It appends the row to a StringBuilder and writes the text
' in one go at the end. The EPW and CSV converters can also accumulate monthly statistics and the
' hottest day's temperature swing and store them in a municipality record. The solar helpers form
' one chain: Declinazione and AngoloOrario feed SinAlpha_sol and CosTeta_sol_ic, and
' RipartisciDirettaDiffusa splits a global value into direct and diffuse, while a record reads and
' writes itself as a compact XML element "c".
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports System.Math
Imports System.Xml
Imports System.Xml.Serialization
Imports System.IO
Imports System.Text
Imports System.Globalization
Imports TERMOLOG.Archivi.ArchivioGenerale
Imports DevComponents.DotNetBar.Controls
Imports TERMOLOG.Archivi.clProgetto

Namespace EN_ISO_DIS_52016

  ''' <summary>
  ''' One hourly climate record: calendar counters, air temperature, wind speed, humidity ratio,
  ''' irradiance on several planes with their direct parts, and solar angles. The shared methods of
  ''' the class produce, convert and check arrays or lists of these records.
  ''' </summary>
  <System.Serializable>
  Public Class clEN_ISO_DIS_52016_Climate
    Implements ICloneable, IXmlSerializable

    ''' <summary>
    ''' Month 1 to 12 as read from the file; Data uses it directly, and the converters use it to
    ''' index 13-slot monthly accumulators.
    ''' </summary>
    Public Property month As Integer
    ''' <summary>
    ''' Day of the month; together with year, month and hour it builds the Data timestamp.
    ''' </summary>
    Public Property monthday As Integer
    ''' <summary>
    ''' Day of the week as written by the converters: 1 for Monday through 7 for Sunday, because
    ''' Sunday's DayOfWeek value 0 is remapped to 7.
    ''' </summary>
    Public Property day As Integer
    ''' <summary>
    ''' Hour counted 1 to 24; converters shift a source that starts at hour 0 up by one, and Data
    ''' subtracts one again, so an hour of 0 here makes Data throw.
    ''' </summary>
    Public Property hour As Integer
    ''' <summary>
    ''' Week counter written by the converters; checkData looks for jumps between consecutive values
    ''' of it to detect missing periods.
    ''' </summary>
    Public Property week As Integer
    Private pyear As Integer
    Public Property year() As Integer
      Get
        Return pyear
      End Get
      Set(ByVal value As Integer)
        pyear = value
      End Set
    End Property
    ''' <summary>
    ''' Outdoor air temperature, labelled in °C in the header that GeneraEsempioCSV writes.
    ''' </summary>
    Public Property tetae_air As Double
    ''' <summary>
    ''' Wind speed, labelled m/s in the sample CSV header.
    ''' </summary>
    Public Property vw As Double
    ''' <summary>
    ''' Humidity ratio in g/kg, as returned by CalcolaUmiditàAria and labelled "h specifica" in the
    ''' sample header.
    ''' </summary>
    Public Property H As Double
    ''' <summary>
    ''' I_sol, I_sol_Dir and I_sol_Dif come from the optional last three fields of a converted file:
    ''' the input global, direct and diffuse values in TrasformaDaCSV, columns 13, 14 and 15 in
    ''' TrasformaDaEPW, column 4 and two zeros in TrasformaDaTERMOLOG.
    ''' </summary>
    Public Property I_sol As Double
    Public Property I_sol_Dir As Double
    Public Property I_sol_Dif As Double
    ''' <summary>
    ''' Total on the plane the converters compute with gamma 180; the E, S and W totals come from
    ''' gamma 90, 0 and -90 on vertical planes, and I_sol_H from the horizontal plane.
    ''' </summary>
    Public Property I_sol_N As Double
    Public Property I_sol_S As Double
    Public Property I_sol_E As Double
    Public Property I_sol_W As Double
    Public Property I_sol_H As Double
    ''' <summary>
    ''' Each _Dir value is the plane total multiplied by the direct share returned by
    ''' irradiazioneBetaGamma2, except for 12-field CSV input where it comes from the split direct
    ''' value times the incidence cosine.
    ''' </summary>
    Public Property I_sol_N_Dir As Double
    Public Property I_sol_S_Dir As Double
    Public Property I_sol_E_Dir As Double
    Public Property I_sol_W_Dir As Double
    Public Property I_sol_H_Dir As Double
    ''' <summary>
    ''' Irradiance per named surface; nothing here fills these dictionaries, Clone copies them, and
    ''' the XML methods neither read nor write them.
    ''' </summary>
    Public Property I_sol_All As Dictionary(Of String, Double)
    Public Property I_sol_dir_All As Dictionary(Of String, Double)
    Public Property I_sol_dif_All As Dictionary(Of String, Double)

    ''' <summary>
    ''' Solar altitude in radians, as given by irradiazioneBetaGamma2's alfa output or by AlphaSole;
    ''' stored as attribute "a".
    ''' </summary>
    Public Property Alfa As Double
    ''' <summary>
    ''' Solar azimuth in radians from the same calls; it can be negative, which is why WriteXml
    ''' tests it with &lt;&gt; 0 instead of &gt; 0.
    ''' </summary>
    Public Property Fi As Double
    ''' <summary>
    ''' Direct fraction of the plane's total irradiance, matching irradiazioneBetaGamma2's
    ''' alfadiretta output; stored as attribute "q".
    ''' </summary>
    Public Property AlfaDiretta As Double
    ''' <summary>
    ''' Flag persisted as attribute "tt"; ReadXml resets it to False when the attribute is absent.
    ''' </summary>
    Public Property Tailored As Boolean

    ''' <summary>
    ''' Start of the hour: hour 1 maps to 00:00 and hour 24 to 23:00 of the same day, so month 3,
    ''' monthday 5, hour 14 gives 13:00 on that day.
    ''' </summary>
    Public ReadOnly Property Data As DateTime
      Get
        Return New DateTime(year, month, monthday, hour - 1, 0, 0)
      End Get
    End Property

    ''' <summary>
    ''' Reads a converted climate file into records. The first line is data, not a header, and its
    ''' field count picks the format: 21 fields fill the base properties, 24 also fill I_sol,
    ''' I_sol_Dir and I_sol_Dif, and any other count returns Nothing. Val reads a dot decimal
    ''' whatever the culture, which matches the Str output of the converters.
    ''' </summary>
    Public Shared Function LoadData(ByVal csvFile As String) As List(Of clEN_ISO_DIS_52016_Climate)
      ' On Error Resume Next turns a missing file or a short line into silent continuation, so a
      ' record can end up partly filled instead of the call failing.
      On Error Resume Next
      Dim file As Integer = FreeFile()
      FileOpen(file, csvFile, OpenMode.Input)
      Dim linea As String = LineInput(file)
      Dim stringaSeparata() As String = Split(linea, ";")
      Dim datiClima As List(Of clEN_ISO_DIS_52016_Climate) = Nothing
      Dim conta As Integer

      If stringaSeparata.Length = 21 OrElse stringaSeparata.Length = 24 Then
        datiClima = New List(Of clEN_ISO_DIS_52016_Climate)
        While Not EOF(file)
          ' The first line was already read and split before the loop, so only later passes read a
          ' new line; with a one-line file EOF is already true and the list comes back empty.
          If conta > 0 Then linea = LineInput(file)
          stringaSeparata = Split(linea, ";")

          datiClima.Add(New clEN_ISO_DIS_52016_Climate)
          ' Column order as written by the converters: 0 year, 1 month, 2 day of month, 3 week, 4
          ' weekday, 5 hour, 6 temperature, 7 to 16 total and direct pairs for the gamma 180, 90,
          ' 0, -90 and horizontal planes, 17 humidity, 18 wind, 19 and 20 solar angles.
          datiClima(conta).year = Val(stringaSeparata(0))
          datiClima(conta).month = Val(stringaSeparata(1))
          datiClima(conta).monthday = Val(stringaSeparata(2))
          datiClima(conta).week = Val(stringaSeparata(3))
          datiClima(conta).day = Val(stringaSeparata(4))
          datiClima(conta).hour = Val(stringaSeparata(5))
          datiClima(conta).tetae_air = Val(stringaSeparata(6))
          datiClima(conta).I_sol_N = Val(stringaSeparata(7))
          datiClima(conta).I_sol_N_Dir = Val(stringaSeparata(8))
          datiClima(conta).I_sol_E = Val(stringaSeparata(9))
          datiClima(conta).I_sol_E_Dir = Val(stringaSeparata(10))
          datiClima(conta).I_sol_S = Val(stringaSeparata(11))
          datiClima(conta).I_sol_S_Dir = Val(stringaSeparata(12))
          datiClima(conta).I_sol_W = Val(stringaSeparata(13))
          datiClima(conta).I_sol_W_Dir = Val(stringaSeparata(14))
          datiClima(conta).I_sol_H = Val(stringaSeparata(15))
          datiClima(conta).I_sol_H_Dir = Val(stringaSeparata(16))
          datiClima(conta).H = Val(stringaSeparata(17))
          datiClima(conta).vw = Val(stringaSeparata(18))
          datiClima(conta).Alfa = Val(stringaSeparata(19))
          datiClima(conta).Fi = Val(stringaSeparata(20))
          ' Only the 24-field layout carries the last three values; with 21 fields those
          ' properties stay 0.
          If stringaSeparata.Length > 21 Then

            datiClima(conta).I_sol = Val(stringaSeparata(21))
            datiClima(conta).I_sol_Dir = Val(stringaSeparata(22))
            datiClima(conta).I_sol_Dif = Val(stringaSeparata(23))
          End If

          ' conta indexes the record just added, so it must advance after the record is filled and
          ' before the next line is read.
          conta += 1
        End While
      End If

      FileClose(file)

      Return datiClima
    End Function

    ''' <summary>
    ''' Converts an EPW-style comma-separated weather file into the semicolon climate file at
    ''' csvFile, stores derived statistics in a municipality record, and returns the cleaned
    ''' municipality name. The LOCATION line supplies name, country, WMO code, coordinates, time
    ''' zone and the value used as height; lines with a numeric first field are hourly records.
    ''' riflettanza is the ground albedo, and ricalcolaDirettaDiffusa decides whether column 13 is
    ''' split into direct and diffuse or the file's own direct and diffuse columns are used.
    ''' </summary>
    Public Shared Function TrasformaDaEPW(ByVal csvFile As String, ByVal csvFileENERGYPLUS As String, ByVal riflettanza As Double, Optional ByVal ricalcolaDirettaDiffusa As Boolean = False, Optional ByRef progress As ProgressBarX = Nothing) As String
      On Error Resume Next

      ' Step is a hundredth of Maximum with a floor of 1, and the loop calls PerformStep once per
      ' Step lines, so Maximum should be set to about the number of lines in the source.
      If progress IsNot Nothing Then
        progress.Step = progress.Maximum / 100
        If progress.Step < 1 Then
          progress.Step = 1
        End If
      End If

      Dim file As Integer = FreeFile()
      FileOpen(file, csvFileENERGYPLUS, OpenMode.Input)
      Dim linea As String
      Dim stringaSeparata() As String
      Dim strBuilder As New StringBuilder
      Dim irrad As Double
      Dim anno As Integer, mese As Integer, giorno As Integer, ora As Integer, i As Integer
      Dim contaStep As Integer
      ' settimanaCorrente is the running week number; GGSettimanaCorrente counts the days left in
      ' the current week, with -1 meaning it has not yet been set from the first record's weekday.
      Dim settimanaCorrente As Integer = 1
      Dim GGSettimanaCorrente As Integer = -1
      Dim giornoSettimana As Integer
      Dim giornoPrecedente As Integer
      Dim ns As Integer

      ' The output is removed before reading, so if writing at the end fails no earlier file
      ' remains under that name.
      If IO.File.Exists(csvFile) = True Then
        IO.File.Delete(csvFile)
      End If

      Dim Te_air As Double, pe As Double, umidità_relativa As Double
      Dim giornoData As DayOfWeek
      Dim fuso As Double, read_lat As Double, read_long As Double, pressure As Double
      Dim solar_data As Boolean
      Dim nomecomune As String = String.Empty
      Dim WMO As String = String.Empty
      Dim nazione As String = String.Empty
      ' Trif tracks the lowest air temperature; Tmin starts at Double.MinValue and is raised
      ' whenever a reading exceeds it, so it ends as the highest temperature. indexMaxTemeperature
      ' marks where the hottest day starts in ltemperature.
      Dim Trif As Double = Double.MaxValue
      Dim Tmin As Double = Double.MinValue
      Dim ltemperature As New List(Of Double)
      Dim velventomedio As Double
      Dim contavelvento As Double
      Dim indexMaxTemeperature As Integer
      Dim h_vento As Double
      Dim umidità As Double
      Dim irr_sdif As Double, irr_sdir As Double, alfa_sol As Double, we As Double, fi_sol As Double
      Dim seno_alt_sole As Double, du_alg As Double, wd As Double
      ' Monthly accumulators have 13 slots so month numbers 1 to 12 index them directly and slot 0
      ' stays unused; Umax and Umin start at the opposite extremes so a month's first reading
      ' replaces both.
      Dim temp_media_mensile(12) As Double
      Dim pe_media_mensile(12) As Double
      Dim irraggi_dif_media_mensile(12) As Double
      Dim irraggi_dir_media_mensile(12) As Double
      Dim Umin(12) As Double
      Dim Umax(12) As Double
      Dim ConteggioMesi(12) As Double
      For i = 0 To 12
        Umax(i) = Double.MinValue
        Umin(i) = Double.MaxValue
      Next
      strBuilder.Clear()
      While Not EOF(file)
        linea = LineInput(file)
        stringaSeparata = Split(linea, ",")
        If progress IsNot Nothing Then
          contaStep += 1
          If contaStep = progress.Step Then
            progress.PerformStep()
            contaStep = 0
          End If
        End If
        ' Lines with a non-numeric first field are headers; only LOCATION is read, the others are
        ' skipped.
        If Not IsNumeric(stringaSeparata(0)) Then
          ' LOCATION fields used: 1 name, 3 country code, 5 WMO code, 6 latitude, 7 longitude, 8
          ' time zone, 9 the value later passed as height to CalcolaUmiditàAria and stored in
          ' Altezza.
          If stringaSeparata(0) = "LOCATION" Then
            nomecomune = stringaSeparata(1)
            WMO = stringaSeparata(5)
            nazione = stringaSeparata(3)
            read_lat = Val(stringaSeparata(6))
            read_long = Val(stringaSeparata(7))
            fuso = Val(stringaSeparata(8))
            pressure = Val(stringaSeparata(9))
          End If
        Else
          ' A counter that reached zero on the previous day's hour-24 record starts a new week
          ' with seven days.
          If GGSettimanaCorrente = 0 Then
            settimanaCorrente += 1
            GGSettimanaCorrente = 7
          End If
          ' The year comes from the first data line only, so every output row carries that year
          ' even if the source mixes years.
          If anno = 0 Then
            anno = Val(stringaSeparata(0))
          End If
          mese = Val(stringaSeparata(1))
          giorno = Val(stringaSeparata(2))
          ora = Val(stringaSeparata(3))
          ' The first hour 0 met sets ns to 1 for the rest of the file, turning 0 to 23 into 1 to
          ' 24; a file that starts at hour 1 keeps its hours unchanged.
          If ora = 0 And ns = 0 Then
            ns = 1
          End If
          ora += ns

          seno_alt_sole = Val(stringaSeparata(13))
          ' Column 13 goes into the global argument of irradiazioneBetaGamma2. Zeroing it keeps
          ' the file's direct (column 14) and diffuse (column 15) values, while a nonzero value
          ' makes that function split the global value itself.
          If ricalcolaDirettaDiffusa = False Then seno_alt_sole = 0
          du_alg = Val(stringaSeparata(15))
          wd = Val(stringaSeparata(14))

          ' On the first record the weekday comes from the calendar (Monday 1 to Sunday 7) and
          ' fixes the days left in the first week: a Wednesday start gives 7 - (3 - 1) = 5.
          ' Afterwards the weekday advances by one whenever the day of month changes, wrapping
          ' from 7 to 1.
          If giornoSettimana = 0 Then
            giornoData = New DateTime(anno, mese, giorno).DayOfWeek
            If giornoData = DayOfWeek.Sunday Then
              giornoSettimana = 7
            Else
              giornoSettimana = giornoData
            End If
            If GGSettimanaCorrente = -1 Then
              GGSettimanaCorrente = 7 - (giornoSettimana - 1)
            End If
          Else
            If giorno <> giornoPrecedente Then
              giornoSettimana += 1
              If giornoSettimana = 8 Then
                giornoSettimana = 1
              End If
            End If
          End If
          giornoPrecedente = giorno 'Nuovo giorno
          ' Output fields 0 to 5: year, month, day of month, week, weekday and hour, in the order
          ' LoadData reads them.
          strBuilder.Append(anno.ToString)
          strBuilder.Append(";")
          strBuilder.Append(mese.ToString)
          strBuilder.Append(";")
          strBuilder.Append(giorno.ToString)
          strBuilder.Append(";")
          strBuilder.Append(settimanaCorrente.ToString)
          strBuilder.Append(";")
          strBuilder.Append(giornoSettimana.ToString)
          strBuilder.Append(";")
          strBuilder.Append(ora.ToString)
          strBuilder.Append(";")

          Te_air = Val(stringaSeparata(6))
          ' Str writes a dot decimal and a leading space for non-negative numbers, hence Trim;
          ' LoadData reads the text back with Val regardless of culture.
          strBuilder.Append(Str(Te_air).Trim)
          strBuilder.Append(";")

          If solar_data = True Then
            riflettanza = ClGlobal.prog.Albedo_Mensile(mese - 1)
          End If

          ' Five planes in a fixed order: vertical with gamma 180, 90, 0 and -90, then horizontal
          ' (beta 0); LoadData maps them to N, E, S, W and H. Each call writes the total and then
          ' the total times we, the direct share returned ByRef. When the sun is below the horizon
          ' the function returns before setting alfa, fi and we, so those keep the values of the
          ' last daylight hour.
          irrad = irradiazioneBetaGamma2(read_lat, read_long, fuso, anno, mese, giorno, ora, seno_alt_sole, du_alg, wd, riflettanza, 180, 90, alfa_sol, fi_sol, we, irr_sdif, irr_sdir)
          strBuilder.Append(Str(irrad).Trim)
          strBuilder.Append(";")
          strBuilder.Append(Str(irrad * we).Trim)
          strBuilder.Append(";")
          irrad = irradiazioneBetaGamma2(read_lat, read_long, fuso, anno, mese, giorno, ora, seno_alt_sole, du_alg, wd, riflettanza, 90, 90, alfa_sol, fi_sol, we, irr_sdif, irr_sdir)
          strBuilder.Append(Str(irrad).Trim)
          strBuilder.Append(";")
          strBuilder.Append(Str(irrad * we).Trim)
          strBuilder.Append(";")
          irrad = irradiazioneBetaGamma2(read_lat, read_long, fuso, anno, mese, giorno, ora, seno_alt_sole, du_alg, wd, riflettanza, 0, 90, alfa_sol, fi_sol, we, irr_sdif, irr_sdir)
          strBuilder.Append(Str(irrad).Trim)
          strBuilder.Append(";")
          strBuilder.Append(Str(irrad * we).Trim)
          strBuilder.Append(";")
          irrad = irradiazioneBetaGamma2(read_lat, read_long, fuso, anno, mese, giorno, ora, seno_alt_sole, du_alg, wd, riflettanza, -90, 90, alfa_sol, fi_sol, we, irr_sdif, irr_sdir)
          strBuilder.Append(Str(irrad).Trim)
          strBuilder.Append(";")
          strBuilder.Append(Str(irrad * we).Trim)
          strBuilder.Append(";")
          irrad = irradiazioneBetaGamma2(read_lat, read_long, fuso, anno, mese, giorno, ora, seno_alt_sole, du_alg, wd, riflettanza, 0, 0, alfa_sol, fi_sol, we, irr_sdif, irr_sdir)
          strBuilder.Append(Str(irrad).Trim)
          strBuilder.Append(";")
          strBuilder.Append(Str(irrad * we).Trim)
          strBuilder.Append(";")

          'Umidità
          umidità_relativa = Val(stringaSeparata(8))
          ' Relative humidity from column 8 becomes a humidity ratio in g/kg, using the LOCATION
          ' field 9 value as height.
          umidità = CalcolaUmiditàAria(Te_air, umidità_relativa, pressure)
          strBuilder.Append(Str(umidità).Trim)
          strBuilder.Append(";")

          'h
          h_vento = Val(stringaSeparata(21))
          ' Column 21 fills the wind-speed field and is also summed for the mean wind speed.
          strBuilder.Append(Str(h_vento).Trim)
          strBuilder.Append(";")

          ' Output fields 19 to 23: solar altitude and azimuth in radians, then columns 13, 14 and
          ' 15 as given; column 13 is written as 0 unless recalculation was requested.
          strBuilder.Append(Str(alfa_sol).Trim)
          strBuilder.Append(";")
          strBuilder.Append(Str(fi_sol).Trim)
          strBuilder.Append(";")
          strBuilder.Append(Str(seno_alt_sole).Trim)
          strBuilder.Append(";")
          strBuilder.Append(Str(wd).Trim)
          strBuilder.Append(";")
          strBuilder.Append(Str(du_alg).Trim)
          strBuilder.AppendLine()

          'Mensili
          Umax(mese) = Max(Te_air, Umax(mese))
          ' Monthly extremes feed DeltaTheta_2013 as the month's maximum minus its minimum.
          Umin(mese) = Min(Te_air, Umin(mese))

          ' A new maximum also records where that day begins: ltemperature.Count is the index the
          ' current value is about to take, and subtracting ora - 1 steps back to hour 1. A
          ' maximum at hour 15 when Count is 4000 gives 4000 - 14 = 3986.
          If Tmin < Te_air Then
            Tmin = Te_air
            indexMaxTemeperature = ltemperature.Count - (ora - 1)
          End If

          Trif = Min(Trif, Te_air)

          velventomedio += h_vento
          ltemperature.Add(Te_air)
          temp_media_mensile(mese) += Te_air
          ConteggioMesi(mese) += 1
          If Te_air >= 0 Then
            ' Exponential of the temperature with one coefficient pair at or above 0 °C and
            ' another below; the monthly mean of the result is stored as Pe_2013.
            pe = 610.5 * Exp((17.269 * Te_air) / (237.3 + Te_air))
          Else
            pe = 610.5 * Exp((21.875 * Te_air) / (265.5 + Te_air))
          End If
          pe_media_mensile(mese) += pe
          irraggi_dif_media_mensile(mese) += irr_sdif
          irraggi_dir_media_mensile(mese) += irr_sdir
          contavelvento += 1
          ' The week counter drops once per day on the hour-24 record, so the weekly count stays
          ' in step only if each day ends with such a record.
          If ora = 24 Then
            GGSettimanaCorrente -= 1
          End If
        End If
      End While

      'scrivi rapporto
      Dim utf8WithoutBom As New System.Text.UTF8Encoding(False)
      System.IO.File.WriteAllText(csvFile, strBuilder.ToString, utf8WithoutBom)
      ' In the isLogical mode a second copy is written to the archive folder, named after the WMO
      ' code.
      If Programma.isLogical() Then
        Dim NomeFileCSV As String = System.IO.Path.Combine(Programma.Folder_Eseguibile_Archivi(), WMO & ".csv")
        System.IO.File.WriteAllText(NomeFileCSV, strBuilder.ToString, utf8WithoutBom)
      End If

      FileClose(file)

      ' The hottest day's swing: the minimum of the 24 values from indexMaxTemeperature is
      ' subtracted from the maximum, so a 34 °C peak on a day whose low is 21 °C gives 13. If
      ' fewer than 24 values follow, the out-of-range reads are skipped by On Error Resume Next
      ' and the minimum covers the values that exist.
      Dim DifferenzaTMax As Double = Double.MaxValue
      For i = indexMaxTemeperature To indexMaxTemeperature + 23
        DifferenzaTMax = Min(DifferenzaTMax, ltemperature(i))
      Next

      DifferenzaTMax = Tmin - DifferenzaTMax
      ' The mean wind speed is computed only when at least one hourly record was counted.
      If contavelvento <> 0 Then
        velventomedio = velventomedio / contavelvento
      End If

      '*********************************
      'salvo le info anche nel DB
      '*********************************
      'creo info per comune
      nomecomune = ClGlobal.pulisciStringa(nomecomune, "-")
      ' The name is cleaned with "-" as replacement and underscores become spaces before it is
      ' used for the lookup and returned.
      nomecomune = nomecomune.Replace("_", " ")
      Dim dbComune As New Elementi.Comune
      ' Without an open project the record is looked up in the SQL CE database by the name after
      ' two passes of controlloStringaDaRegistrare; with a project it is looked up in the
      ' project's database file.
      If ClGlobal.prog Is Nothing Then
        dbComune.RetrieveFromDbSqlCE(ControlliStringhe.controlloStringaDaRegistrare(ControlliStringhe.controlloStringaDaRegistrare(nomecomune, False), False), Programma.Nome_db())
      Else
        dbComune.RetrieveFromDb(nomecomune, ClGlobal.File_DB, Nothing)
      End If

      ' Only a non-empty name replaces the name held by the retrieved record.
      If nomecomune <> "" Then
        dbComune.Nome = nomecomune
      End If
      ' Coordinates are split into degrees, minutes and seconds: degrees keep the sign, minutes
      ' and seconds come from the absolute value. Latitude 45.4642 gives 45, trunc(2727.852 mod
      ' 60) = 27 and trunc(163671.12 mod 60) = 51.
      dbComune.LatitudineG = CInt(Math.Truncate(read_lat))
      dbComune.LatitudineM = CInt(Math.Truncate(Abs(read_lat) * 60 Mod 60))
      dbComune.LatitudineS = Math.Truncate(Abs(read_lat) * 3600 Mod 60)
      dbComune.LongitudineG = CInt(Math.Truncate(read_long))
      dbComune.LongitudineM = CInt(Math.Truncate(Abs(read_long) * 60 Mod 60))
      dbComune.LongitudineS = Math.Truncate(Abs(read_long) * 3600 Mod 60)
      dbComune.Altezza = pressure
      dbComune.TimeZone = fuso
      dbComune.Nazione = Elementi.Comune.FromCountryCodeToCountry(nazione)
      dbComune.TimeZone = fuso
      dbComune.IDRegione = Elementi.Comune.E_ID_REGIONE.SardegnaNavi 'L'ho messa qui per non lasciare indefinita la regione e vado in errore
      ' The province is the one registered under "-", and both reference provinces copy it.
      dbComune.IDProvincia = DAComune.GetIDProvincia(Programma.Nome_db(), "-")
      dbComune.IDProvRiferimento1 = dbComune.IDProvincia
      dbComune.IDProvRiferimento2 = dbComune.IDProvincia
      dbComune.IDStazione = 0
      dbComune.WMO = WMO
      dbComune.DataFine = New Date(2010, 4, 15)
      dbComune.DataInizio = New Date(2010, 10, 15)
      ' A numeric WMO code becomes the Istat value through CInt, so leading zeros are dropped
      ' ("016080" gives "16080"); a non-numeric code stores "1".
      If IsNumeric(WMO) Then
        dbComune.Istat = CStr(CInt(WMO))
      Else
        dbComune.Istat = "1"
      End If

      ' A zero mean wind or zero swing leaves the retrieved values in place rather than
      ' overwriting them.
      If velventomedio <> 0 Then
        dbComune.Velvento_2013 = Math.Round(velventomedio, 3)
      End If
      If DifferenzaTMax <> 0 Then
        dbComune.DeltaTMax_2013 = Math.Round(DifferenzaTMax, 3)
      End If
      dbComune.TMax_Estiva_2013 = Math.Round(Tmin, 3)
      dbComune.TRif = Trif

      ' Months with no records keep their retrieved 2013 values, while the 1994 arrays of all
      ' twelve months are rounded to three decimals in place.
      For i = 1 To 12
        If ConteggioMesi(i) <> 0 Then
          dbComune.Temperatura_MediaMensile_2013(i - 1) = Math.Round(temp_media_mensile(i) / ConteggioMesi(i), 3)
          dbComune.Irradiazione_Diretta_H_2013(i - 1) = Math.Round(irraggi_dir_media_mensile(i) / ConteggioMesi(i), 3)
          dbComune.Irradiazione_Diffusa_H_2013(i - 1) = Math.Round(irraggi_dif_media_mensile(i) / ConteggioMesi(i), 3)
          dbComune.Pe_2013(i - 1) = Math.Round(pe_media_mensile(i) / ConteggioMesi(i), 3)
          dbComune.DeltaTheta_2013(i - 1) = Math.Round(Umax(i) - Umin(i), 3)
        End If
        dbComune.Temperatura_MediaMensile_1994(i - 1) = Math.Round(dbComune.Temperatura_MediaMensile_1994(i - 1), 3)
        dbComune.Irradiazione_Diretta_H_1994(i - 1) = Math.Round(dbComune.Irradiazione_Diretta_H_1994(i - 1), 3)
        dbComune.Irradiazione_Diffusa_H_1994(i - 1) = Math.Round(dbComune.Irradiazione_Diffusa_H_1994(i - 1), 3)
        dbComune.Pe_1994(i - 1) = Math.Round(dbComune.Pe_1994(i - 1), 3)
        dbComune.DeltaTheta_1994(i - 1) = Math.Round(dbComune.DeltaTheta_1994(i - 1), 3)
      Next
      ' Without a project the record is written to SQL CE with ID set to 0 and the name framed as
      ' "--- name ---"; the returned name is the unframed one.
      If ClGlobal.prog Is Nothing Then
        dbComune.ID = 0
        dbComune.Nome = String.Format("--- {0} ---", nomecomune)
        dbComune.WriteOnDBSqlCE(Programma.Nome_db())
      Else
        dbComune.WriteOnDB(ClGlobal.File_DB, Nothing, False)
      End If

      Return nomecomune

    End Function

    ''' <summary>
    ''' Writes climate records as an import template: a header, then one row per record with columns
    ''' chosen by tipoImport. SoloOrizzontale gives 8 columns ending with horizontal irradiance,
    ''' DirettaDiffusa 9 with direct and diffuse split from I_sol_H, IrradOrientamenti 12 with
    ''' horizontal and four orientations. TrasformaDaCSV recognises these layouts by their field
    ''' counts.
    ''' </summary>
    Public Shared Sub GeneraEsempioCSV(ByVal csvFile As String, ByVal climate() As clEN_ISO_DIS_52016_Climate, ByVal tipoImport As clEN_ISO_DIS_52016.E_TIPO_IMPORTAZIONE)
      On Error Resume Next
      Dim strBuilder As New StringBuilder
      Dim vettore(0) As String

      Dim mese As Integer = climate(0).month
      Dim InizioGenerazione As Boolean = True

      Dim diretta As Double, diffusa As Double
      Dim timezone As Double, longitude As Double, latitude As Double

      ' Splitting into direct and diffuse needs the project municipality's time zone and
      ' coordinates, so ClGlobal.prog is read only for that layout.
      If tipoImport = clEN_ISO_DIS_52016.E_TIPO_IMPORTAZIONE.DirettaDiffusa Then
        With ClGlobal.prog.istanzaComune
          timezone = .TimeZone
          longitude = .Longitudine_sessagesimale
          latitude = .Latitudine_sessagesimale
        End With
      End If

      ' ReDim sets the upper bound, so 7, 8 and 11 give rows of 8, 9 and 12 columns.
      Select Case tipoImport
        Case clEN_ISO_DIS_52016.E_TIPO_IMPORTAZIONE.SoloOrizzontale
          ReDim vettore(7)
        Case clEN_ISO_DIS_52016.E_TIPO_IMPORTAZIONE.DirettaDiffusa
          ReDim vettore(8)
        Case clEN_ISO_DIS_52016.E_TIPO_IMPORTAZIONE.IrradOrientamenti
          ReDim vettore(11)
      End Select

      vettore(0) = "Anno"
      vettore(1) = "Mese"
      vettore(2) = "Giorno"
      vettore(3) = "Ora"
      vettore(4) = "Te,air [°C]"
      vettore(5) = "vw [m/s]"
      vettore(6) = "h specifica [g/kg]"

      Select Case tipoImport
        Case clEN_ISO_DIS_52016.E_TIPO_IMPORTAZIONE.SoloOrizzontale
          vettore(7) = "isol H [W/mq]"
        Case clEN_ISO_DIS_52016.E_TIPO_IMPORTAZIONE.DirettaDiffusa
          vettore(7) = "isol diretta [W/mq]"
          vettore(8) = "isol diffusa [W/mq]"
        Case clEN_ISO_DIS_52016.E_TIPO_IMPORTAZIONE.IrradOrientamenti
          vettore(7) = "isol H [W/mq]"
          vettore(8) = "isol Nord [W/mq]"
          vettore(9) = "isol Est [W/mq]"
          vettore(10) = "isol Sud [W/mq]"
          vettore(11) = "isol Ovest [W/mq]"
      End Select

      strBuilder.AppendLine(String.Join(";", vettore))

      For Each dato As clEN_ISO_DIS_52016_Climate In climate
        ' Leading December records are skipped until the month changes, so a series starting
        ' with December is written from January. If every record is in December, only the header
        ' is written.
        If InizioGenerazione AndAlso dato.month = 12 Then Continue For
        InizioGenerazione = False

        vettore(0) = dato.year
        vettore(1) = dato.month
        vettore(2) = dato.monthday
        vettore(3) = dato.hour
        ' Str keeps a dot decimal whatever the culture; TrasformaDaCSV turns commas into dots on
        ' import anyway, so both forms parse.
        vettore(4) = Str(dato.tetae_air)
        vettore(5) = Str(dato.vw)
        vettore(6) = Str(Math.Round(dato.H, 2))
        Select Case tipoImport
          Case clEN_ISO_DIS_52016.E_TIPO_IMPORTAZIONE.SoloOrizzontale
            vettore(7) = Str(Math.Round(dato.I_sol_H, 2))
          Case clEN_ISO_DIS_52016.E_TIPO_IMPORTAZIONE.DirettaDiffusa
            diretta = 0 : diffusa = 0
            ' RipartisciDirettaDiffusa leaves its outputs untouched when I_sol_H is 0, hence the
            ' reset above. Its direct value has been divided by the sine of solar altitude, so it
            ' is not a horizontal quantity.
            RipartisciDirettaDiffusa(New DateTime(dato.year, dato.month, dato.monthday).DayOfYear, dato.hour, timezone, longitude, latitude, dato.I_sol_H, diretta, diffusa, False)
            vettore(7) = Str(Math.Round(diretta, 2))
            vettore(8) = Str(Math.Round(diffusa, 2))
          Case clEN_ISO_DIS_52016.E_TIPO_IMPORTAZIONE.IrradOrientamenti
            vettore(7) = Str(Math.Round(dato.I_sol_H, 2))
            vettore(8) = Str(Math.Round(dato.I_sol_N, 2))
            vettore(9) = Str(Math.Round(dato.I_sol_E, 2))
            vettore(10) = Str(Math.Round(dato.I_sol_S, 2))
            vettore(11) = Str(Math.Round(dato.I_sol_W, 2))
        End Select

        strBuilder.AppendLine(String.Join(";", vettore))
      Next
      If System.IO.File.Exists(csvFile) Then
        System.IO.File.Delete(csvFile)
      End If

      Using outfile As New StreamWriter(csvFile)
        outfile.Write(strBuilder.ToString)
        outfile.Close()
      End Using
      strBuilder = Nothing

    End Sub

    ''' <summary>
    ''' Converts a semicolon CSV in one of the template layouts into the climate file at csvFile.
    ''' Commas become dots first, so decimal commas parse but a comma cannot act as separator. The
    ''' field count chooses the irradiance source: 8 gives a global value that
    ''' irradiazioneBetaGamma2 splits, 9 gives direct and diffuse, 12 gives measured plane values
    ''' whose direct parts are estimated here. With ricalcolaMensili monthly statistics are gathered
    ''' and written to an existing municipality record.
    ''' </summary>
    Public Shared Sub TrasformaDaCSV(ByVal csvFile As String, ByVal csvFileCSV As String, ByVal nomeComune As String, ByVal Latitudine As Double, ByVal Longitudine As Double, ByVal riflettanza As Double, ByVal timezone As Double, Optional ByVal ricalcolaMensili As Boolean = False, Optional ByRef progress As ProgressBarX = Nothing)
      On Error Resume Next
      Dim linea As String
      Dim stringaSeparata() As String
      Dim strBuilder As New StringBuilder
      Dim irrad As Double
      Dim anno As Integer, mese As Integer, giorno As Integer, ora As Integer, i As Integer

      ' Week numbers come from the current culture's calendar with the first-four-day rule and
      ' Monday first, not from a running counter as in TrasformaDaEPW.
      Dim calendario As Globalization.Calendar = DateTimeFormatInfo.CurrentInfo.Calendar
      Dim inizioAnno As Boolean = True

      Dim data_iniziale As DateTime
      Dim GGSettimanaCorrente As Integer
      Dim whatday As Integer
      Dim spostaMinuti As Integer
      Dim contaStep As Integer

      Dim Te_air As Double
      Dim irr_sglob As Double, irr_sdir As Double, irr_sdif As Double
      Dim alfa_sol As Double, fi_sol As Double, we As Double, calc_dif As Double, calc_dir As Double
      Dim cosTeta As Double
      ' With a project open, the albedo for each record is derived from the project's monthly
      ' value through function_Albedo and replaces riflettanza.
      Dim SalvaMensili As Boolean = ClGlobal.prog IsNot Nothing

      Dim Trif As Double = Double.MaxValue
      Dim Tmin As Double = Double.MinValue
      Dim ltemperature As New List(Of Double)
      Dim indexMaxTemeperature As Integer

      Dim temp_media_mensile(12) As Double
      Dim pe_media_mensile(12) As Double
      Dim irraggi_dif_media_mensile(12) As Double
      Dim irraggi_dir_media_mensile(12) As Double
      Dim Umin(12) As Double
      Dim Umax(12) As Double
      Dim conteggioMesi(12) As Double
      For i = 0 To 12
        Umax(i) = Double.MinValue
        Umin(i) = Double.MaxValue
      Next

      If progress IsNot Nothing Then
        progress.Step = progress.Maximum / 100
        If progress.Step < 1 Then
          progress.Step = 1
        End If
      End If

      Dim file As Integer = FreeFile()
      FileOpen(file, csvFileCSV, OpenMode.Input)

      While Not EOF(file)
        linea = LineInput(file)
        linea = Replace(linea, ",", ".")
        stringaSeparata = Split(linea, ";")

        If progress IsNot Nothing Then
          contaStep += 1
          If contaStep = progress.Step Then
            progress.PerformStep()
            contaStep = 0
          End If
        End If

        ' Rows whose first field is not numeric, such as the header, are skipped.
        If Not IsNumeric(stringaSeparata(0)) Then Continue While

        anno = Val(stringaSeparata(0))
        mese = Val(stringaSeparata(1))
        ' Rows before the first non-December month are dropped, so a series that starts in
        ' December begins in January; later December rows are kept.
        If inizioAnno AndAlso mese = 12 Then Continue While
        inizioAnno = False

        giorno = Val(stringaSeparata(2))
        ora = Val(stringaSeparata(3))

        ' The first hour 0 met switches spostaMinuti to 1 for the rest of the file, mapping 0 to
        ' 23 onto 1 to 24.
        If ora = 0 AndAlso spostaMinuti = 0 Then
          spostaMinuti = 1
        End If

        ora += spostaMinuti

        ' whatday runs 1 (Monday) to 7 (Sunday) because Sunday's 0 is replaced by 7.
        data_iniziale = New DateTime(anno, mese, giorno)
        whatday = calendario.GetDayOfWeek(data_iniziale)
        If whatday = 0 Then whatday = 7
        GGSettimanaCorrente = calendario.GetWeekOfYear(data_iniziale, CalendarWeekRule.FirstFourDayWeek, DayOfWeek.Monday)

        strBuilder.Append(anno)
        strBuilder.Append(";")
        strBuilder.Append(mese.ToString)
        strBuilder.Append(";")
        strBuilder.Append(giorno.ToString)
        strBuilder.Append(";")
        strBuilder.Append(GGSettimanaCorrente.ToString)
        strBuilder.Append(";")
        strBuilder.Append(whatday.ToString)
        strBuilder.Append(";")
        strBuilder.Append(ora.ToString)
        strBuilder.Append(";")
        ' Column 4 is the air temperature; columns 5 and 6 are written further on.
        Te_air = Val(stringaSeparata(4))
        strBuilder.Append(Str(Te_air).Trim)
        strBuilder.Append(";")

        Select Case stringaSeparata.Length
          Case 8, 9
            ' Irradiance variables are not reset between rows, so in a file with a single layout
            ' the ones that layout does not read stay 0.
            If stringaSeparata.Length = 8 Then
              irr_sglob = Val(stringaSeparata(7))
            Else
              irr_sdir = Val(stringaSeparata(7))
              irr_sdif = Val(stringaSeparata(8))
            End If

            If SalvaMensili = True Then
              riflettanza = function_Albedo(ClGlobal.prog.Albedo_Mensile(mese - 1))
            End If

            ' With 8 fields irr_sglob is nonzero and irradiazioneBetaGamma2 splits it, replacing
            ' its own copies of the direct and diffuse arguments; with 9 fields irr_sglob stays 0
            ' and the given direct and diffuse values are used. calc_dif and calc_dir from the
            ' last, horizontal call feed the monthly sums.
            irrad = irradiazioneBetaGamma2(Latitudine, Longitudine, timezone, anno, mese, giorno, ora, irr_sglob, irr_sdif, irr_sdir, riflettanza, 180, 90, alfa_sol, fi_sol, we, calc_dif, calc_dir)
            strBuilder.Append(Str(irrad).Trim)
            strBuilder.Append(";")
            strBuilder.Append(Str(irrad * we).Trim)
            strBuilder.Append(";")

            irrad = irradiazioneBetaGamma2(Latitudine, Longitudine, timezone, anno, mese, giorno, ora, irr_sglob, irr_sdif, irr_sdir, riflettanza, 90, 90, alfa_sol, fi_sol, we, calc_dif, calc_dir)
            strBuilder.Append(Str(irrad).Trim)
            strBuilder.Append(";")
            strBuilder.Append(Str(irrad * we).Trim)
            strBuilder.Append(";")

            irrad = irradiazioneBetaGamma2(Latitudine, Longitudine, timezone, anno, mese, giorno, ora, irr_sglob, irr_sdif, irr_sdir, riflettanza, 0, 90, alfa_sol, fi_sol, we, calc_dif, calc_dir)
            strBuilder.Append(Str(irrad).Trim)
            strBuilder.Append(";")
            strBuilder.Append(Str(irrad * we).Trim)
            strBuilder.Append(";")

            irrad = irradiazioneBetaGamma2(Latitudine, Longitudine, timezone, anno, mese, giorno, ora, irr_sglob, irr_sdif, irr_sdir, riflettanza, -90, 90, alfa_sol, fi_sol, we, calc_dif, calc_dir)
            strBuilder.Append(Str(irrad).Trim)
            strBuilder.Append(";")
            strBuilder.Append(Str(irrad * we).Trim)
            strBuilder.Append(";")

            irrad = irradiazioneBetaGamma2(Latitudine, Longitudine, timezone, anno, mese, giorno, ora, irr_sglob, irr_sdif, irr_sdir, riflettanza, 0, 0, alfa_sol, fi_sol, we, calc_dif, calc_dir)
            strBuilder.Append(Str(irrad).Trim)
            strBuilder.Append(";")
            strBuilder.Append(Str(irrad * we).Trim)
            strBuilder.Append(";")

          ' Measured plane totals are copied as given. For each direct part the global value is
          ' split and the direct value, already divided by sin α, is multiplied by the plane's
          ' incidence cosine clamped at 0. On the horizontal plane that cosine equals sin α:
          ' global 500, diffuse 200 and sin α 0.5 give a direct value of 600 and a horizontal
          ' direct part of 300.
          Case 12 'Ripartisci
            irr_sglob = Val(stringaSeparata(7))
            calc_dir = 0 : calc_dif = 0
            RipartisciDirettaDiffusa(data_iniziale.DayOfYear, ora, timezone, Longitudine, Latitudine, irr_sglob, calc_dir, calc_dif, False)

            irrad = Val(stringaSeparata(8))
            strBuilder.Append(Str(irrad).Trim)
            strBuilder.Append(";")
            cosTeta = CosTeta_sol_ic(data_iniziale.DayOfYear, ora, timezone, Longitudine, Latitudine, 180, 90)
            strBuilder.Append(Str(calc_dir * Max(cosTeta, 0)).Trim)
            strBuilder.Append(";")

            irrad = Val(stringaSeparata(9))
            strBuilder.Append(Str(irrad).Trim)
            strBuilder.Append(";")
            cosTeta = CosTeta_sol_ic(data_iniziale.DayOfYear, ora, timezone, Longitudine, Latitudine, 90, 90)
            strBuilder.Append(Str(calc_dir * Max(cosTeta, 0)).Trim)
            strBuilder.Append(";")

            irrad = Val(stringaSeparata(10))
            strBuilder.Append(Str(irrad).Trim)
            strBuilder.Append(";")
            cosTeta = CosTeta_sol_ic(data_iniziale.DayOfYear, ora, timezone, Longitudine, Latitudine, 0, 90)
            strBuilder.Append(Str(calc_dir * Max(cosTeta, 0)).Trim)
            strBuilder.Append(";")

            irrad = Val(stringaSeparata(11))
            strBuilder.Append(Str(irrad).Trim)
            strBuilder.Append(";")
            cosTeta = CosTeta_sol_ic(data_iniziale.DayOfYear, ora, timezone, Longitudine, Latitudine, -90, 90)
            strBuilder.Append(Str(calc_dir * Max(cosTeta, 0)).Trim)
            strBuilder.Append(";")

            strBuilder.Append(Str(irr_sglob).Trim)
            strBuilder.Append(";")
            cosTeta = CosTeta_sol_ic(data_iniziale.DayOfYear, ora, timezone, Longitudine, Latitudine, 0, 0)
            strBuilder.Append(Str(calc_dir * Max(cosTeta, 0)).Trim)
            strBuilder.Append(";")

            ' No irradiazioneBetaGamma2 call runs in this layout, so both solar angles are
            ' computed directly, in radians.
            alfa_sol = AlphaSole(data_iniziale.DayOfYear, ora, timezone, Longitudine, Latitudine)
            fi_sol = CDbl(PhiSole(data_iniziale.DayOfYear, ora, timezone, Longitudine, Latitudine))
        End Select

        ' Column 6 fills the humidity field and column 5 the wind field, matching the template
        ' order "vw" then "h specifica".
        strBuilder.Append(Str(Val(stringaSeparata(6))).Trim)
        strBuilder.Append(";")
        strBuilder.Append(Str(Val(stringaSeparata(5))).Trim)
        strBuilder.Append(";")

        strBuilder.Append(Str(alfa_sol).Trim)
        strBuilder.Append(";")
        strBuilder.Append(Str(fi_sol).Trim)
        strBuilder.Append(";")

        ' The last three fields carry the input global, direct and diffuse values, which LoadData
        ' reads as I_sol, I_sol_Dir and I_sol_Dif.
        strBuilder.Append(Str(irr_sglob).Trim)
        strBuilder.Append(";")
        strBuilder.Append(Str(irr_sdir).Trim)
        strBuilder.Append(";")
        strBuilder.Append(Str(irr_sdif).Trim)
        strBuilder.AppendLine()

        ' Same statistics as TrasformaDaEPW, without the wind mean.
        If ricalcolaMensili = True Then
          Umax(mese) = Max(Te_air, Umax(mese))
          Umin(mese) = Min(Te_air, Umin(mese))
          If Tmin < Te_air Then
            Tmin = Te_air
            indexMaxTemeperature = ltemperature.Count - (ora - 1)
          End If
          Trif = Min(Trif, Te_air)

          ltemperature.Add(Te_air)
          temp_media_mensile(mese) += Te_air
          conteggioMesi(mese) += 1
          If Te_air >= 0 Then
            pe_media_mensile(mese) += 610.5 * Exp((17.269 * Te_air) / (237.3 + Te_air))
          Else
            pe_media_mensile(mese) += 610.5 * Exp((21.875 * Te_air) / (265.5 + Te_air))
          End If

          irraggi_dif_media_mensile(mese) += calc_dif
          irraggi_dir_media_mensile(mese) += calc_dir
        End If
      End While

      'scrivo rapporto
      Dim utf8WithoutBom As New System.Text.UTF8Encoding(False)
      System.IO.File.WriteAllText(csvFile, strBuilder.ToString, utf8WithoutBom)

      FileClose(file)

      ' Only a record that already exists (ID above 0) is updated. Its name comes from nomeComune
      ' without a project and from the project's municipality with one; without a project it is
      ' written back with ID 0 and the framed name.
      If ricalcolaMensili = True Then
        'salvo le info anche nel DB
        Dim dbComune As New Elementi.Comune
        If ClGlobal.prog Is Nothing Then
          dbComune.RetrieveFromDbSqlCE(ControlliStringhe.controlloStringaDaRegistrare(ControlliStringhe.controlloStringaDaRegistrare(nomeComune, False), False), Programma.Nome_db())
        Else
          dbComune.RetrieveFromDb(ClGlobal.prog.Comune, ClGlobal.File_DB, Nothing)
        End If
        If dbComune.ID > 0 Then
          Dim DifferenzaTMax As Double = Double.MaxValue
          For i = indexMaxTemeperature To indexMaxTemeperature + 23
            DifferenzaTMax = Min(DifferenzaTMax, ltemperature(i))
          Next

          DifferenzaTMax = Tmin - DifferenzaTMax

          If DifferenzaTMax <> 0 Then
            dbComune.DeltaTMax_2013 = Math.Round(DifferenzaTMax, 3)
          End If

          dbComune.TMax_Estiva_2013 = Tmin
          dbComune.TRif = Trif

          For i = 1 To 12
            If conteggioMesi(i) <> 0 Then
              dbComune.Temperatura_MediaMensile_2013(i - 1) = Math.Round(temp_media_mensile(i) / conteggioMesi(i), 3)
              dbComune.Irradiazione_Diretta_H_2013(i - 1) = Math.Round(irraggi_dir_media_mensile(i) / conteggioMesi(i), 3)
              dbComune.Irradiazione_Diffusa_H_2013(i - 1) = Math.Round(irraggi_dif_media_mensile(i) / conteggioMesi(i), 3)

              dbComune.Pe_2013(i - 1) = Math.Round(pe_media_mensile(i) / conteggioMesi(i), 3)

              dbComune.DeltaTheta_2013(i - 1) = Math.Round(Umax(i) - Umin(i), 3)
            End If
          Next
          If ClGlobal.prog Is Nothing Then
            dbComune.ID = 0
            dbComune.Nome = String.Format("--- {0} ---", nomeComune)
            dbComune.WriteOnDBSqlCE(Programma.Nome_db())
          Else
            dbComune.WriteOnDB(ClGlobal.File_DB, Nothing, False)
          End If
        End If

      End If

    End Sub

    ''' <summary>
    ''' Converts a semicolon CSV with a different column layout: weekday in column 3, hour in 4,
    ''' temperature in 5, direct in 17 and diffuse in 18. The day of month is rebuilt by counting
    ''' hour-1 rows within each month, and the week field is written as the constant oralegale. The
    ''' statistics go to the project's municipality record, found through ClGlobal.prog.Comune, and
    ''' nomecomune stays empty, so the stored name is kept and an empty string is returned.
    ''' </summary>
    Public Shared Function TrasformaDaCSV_old(ByVal csvFile As String, ByVal csvFileCSV As String, ByVal Latitudine As Double, ByVal Longitudine As Double, ByVal riflettanza As Double, ByVal timezone As Double) As String
      On Error Resume Next
      Dim file As Integer = FreeFile()
      FileOpen(file, csvFileCSV, OpenMode.Input)
      Dim linea As String
      Dim stringaSeparata() As String
      Dim strBuilder As New StringBuilder
      Dim irrad As Double
      Dim anno As Integer, mese As Integer, conta As Integer, ora As Integer, giornoSettimana As Integer, i As Integer
      Dim seno_alt_sole As Double
      Dim oralegale As Integer = 1

      If IO.File.Exists(csvFile) = True Then
        IO.File.Delete(csvFile)
      End If

      Dim Te_air As Double, pe As Double
      Dim ns As Integer
      Dim alfa_sol As Double, fi_sol As Double, we As Double
      Dim solar_data As Boolean
      Dim du_alg As Double, velventomedio As Double, irr_sdif As Double, irr_sdir As Double, Altezza As Double
      Dim nomecomune As String = String.Empty
      Dim contavelvento As Double
      Dim Trif As Double = Double.MaxValue
      Dim Tmin As Double = Double.MinValue
      Dim ltemperature As New List(Of Double)
      Dim indexMaxTemeperature As Integer
      Dim temp_media_mensile(12) As Double
      Dim pe_media_mensile(12) As Double
      Dim irraggi_dif_media_mensile(12) As Double
      Dim irraggi_dir_media_mensile(12) As Double
      Dim Umin(12) As Double
      Dim Umax(12) As Double
      Dim ConteggioMesi(12) As Double
      Dim meseOk As Integer
      Dim FuorigenerazioneRadiazione As Boolean = True
      Dim irr_dir_file As Double, irr_dif_file As Double
      For i = 0 To 12
        Umax(i) = Double.MinValue
        Umin(i) = Double.MaxValue
      Next

      strBuilder.Clear()
      strBuilder.Clear()
      conta = 0
      While Not EOF(file)
        linea = LineInput(file)
        linea = Replace(linea, ",", ".")
        stringaSeparata = Split(linea, ";")
        If Not IsNumeric(stringaSeparata(0)) Then Continue While

        anno = Val(stringaSeparata(0))
        mese = Val(stringaSeparata(1))
        ' Leading December rows are dropped until the first other month appears, as in
        ' TrasformaDaCSV.
        If FuorigenerazioneRadiazione AndAlso mese = 12 Then Continue While
        FuorigenerazioneRadiazione = False

        ora = Val(stringaSeparata(4))
        If ora = 0 And ns = 0 Then
          ns = 1
        End If
        ora += ns
        giornoSettimana = Val(stringaSeparata(3))

        ' conta restarts at 0 on a change of month and rises on each hour-1 row, so the first day
        ' of a month becomes 1; it replaces the file's day value both in the output and in the
        ' solar calls.
        If mese <> meseOk Then
          conta = 0
        End If

        If ora = 1 Then
          conta += 1
        End If
        meseOk = mese

        strBuilder.Append(anno)
        strBuilder.Append(";")
        strBuilder.Append(mese.ToString)
        strBuilder.Append(";")
        strBuilder.Append(conta.ToString)
        strBuilder.Append(";")
        strBuilder.Append(oralegale.ToString)
        strBuilder.Append(";")
        strBuilder.Append(giornoSettimana.ToString)
        strBuilder.Append(";")
        strBuilder.Append(ora.ToString)
        strBuilder.Append(";")

        Te_air = Val(stringaSeparata(5))
        strBuilder.Append(Str(Te_air).Trim)
        strBuilder.Append(";")

        ' A zero global argument makes irradiazioneBetaGamma2 use the file's direct and diffuse
        ' columns unsplit.
        seno_alt_sole = 0
        irr_dir_file = Val(stringaSeparata(17))
        irr_dif_file = Val(stringaSeparata(18))
        If solar_data = True Then
          riflettanza = function_Albedo(ClGlobal.prog.Albedo_Mensile(mese - 1))
        End If

        irrad = irradiazioneBetaGamma2(Latitudine, Longitudine, timezone, anno, mese, conta, ora, seno_alt_sole, irr_dif_file, irr_dir_file, riflettanza, 180, 90, alfa_sol, fi_sol, we, irr_sdif, irr_sdir)
        strBuilder.Append(Str(irrad).Trim)
        strBuilder.Append(";")
        strBuilder.Append(Str(irrad * we).Trim)
        strBuilder.Append(";")

        irrad = irradiazioneBetaGamma2(Latitudine, Longitudine, timezone, anno, mese, conta, ora, seno_alt_sole, irr_dif_file, irr_dir_file, riflettanza, 90, 90, alfa_sol, fi_sol, we, irr_sdif, irr_sdir)
        strBuilder.Append(Str(irrad).Trim)
        strBuilder.Append(";")
        strBuilder.Append(Str(irrad * we).Trim)
        strBuilder.Append(";")

        irrad = irradiazioneBetaGamma2(Latitudine, Longitudine, timezone, anno, mese, conta, ora, seno_alt_sole, irr_dif_file, irr_dir_file, riflettanza, 0, 90, alfa_sol, fi_sol, we, irr_sdif, irr_sdir)
        strBuilder.Append(Str(irrad).Trim)
        strBuilder.Append(";")
        strBuilder.Append(Str(irrad * we).Trim)
        strBuilder.Append(";")

        irrad = irradiazioneBetaGamma2(Latitudine, Longitudine, timezone, anno, mese, conta, ora, seno_alt_sole, irr_dif_file, irr_dir_file, riflettanza, -90, 90, alfa_sol, fi_sol, we, irr_sdif, irr_sdir)
        strBuilder.Append(Str(irrad).Trim)
        strBuilder.Append(";")
        strBuilder.Append(Str(irrad * we).Trim)
        strBuilder.Append(";")

        irrad = irradiazioneBetaGamma2(Latitudine, Longitudine, timezone, anno, mese, conta, ora, seno_alt_sole, irr_dif_file, irr_dir_file, riflettanza, 0, 0, alfa_sol, fi_sol, we, irr_sdif, irr_sdir)
        strBuilder.Append(Str(irrad).Trim)
        strBuilder.Append(";")
        strBuilder.Append(Str(irrad * we).Trim)
        strBuilder.Append(";")

        ' Columns 15 and 14 fill the humidity and wind fields; column 14 is also averaged as wind
        ' speed below.
        strBuilder.Append(Str(Val(stringaSeparata(15))).Trim)
        strBuilder.Append(";")
        strBuilder.Append(Str(Val(stringaSeparata(14))).Trim)
        strBuilder.Append(";")

        strBuilder.Append(Str(alfa_sol).Trim)
        strBuilder.Append(";")
        strBuilder.Append(Str(fi_sol).Trim)
        ' The row ends after the azimuth with 21 fields, the short layout LoadData accepts.
        strBuilder.AppendLine()

        'Mensili
        Umax(mese) = Max(Te_air, Umax(mese))
        ' Monthly extremes, hottest-day tracking and means follow the same steps as in
        ' TrasformaDaEPW.
        Umin(mese) = Min(Te_air, Umin(mese))

        If Tmin < Te_air Then
          Tmin = Te_air
          indexMaxTemeperature = ltemperature.Count - (ora - 1)
        End If

        Trif = Min(Trif, Te_air)

        du_alg = Val(stringaSeparata(14))
        velventomedio += du_alg
        contavelvento += 1
        ltemperature.Add(Te_air)
        temp_media_mensile(mese) += Te_air
        ConteggioMesi(mese) += 1
        If Te_air >= 0 Then
          pe = 610.5 * Exp((17.269 * Te_air) / (237.3 + Te_air))
        Else
          pe = 610.5 * Exp((21.875 * Te_air) / (265.5 + Te_air))
        End If
        pe_media_mensile(mese) += pe
        irraggi_dif_media_mensile(mese) += irr_sdif
        irraggi_dir_media_mensile(mese) += irr_sdir
      End While

      'scrivi rapporto
      Dim utf8WithoutBom As New System.Text.UTF8Encoding(False)
      System.IO.File.WriteAllText(csvFile, strBuilder.ToString, utf8WithoutBom)
      FileClose(file)

      Dim DifferenzaTMax As Double = Double.MaxValue
      For i = indexMaxTemeperature To indexMaxTemeperature + 23
        DifferenzaTMax = Min(DifferenzaTMax, ltemperature(i))
      Next

      DifferenzaTMax = Tmin - DifferenzaTMax
      If contavelvento <> 0 Then
        velventomedio = velventomedio / contavelvento
      End If

      'salvo le info anche nel DB
      Dim dbComune As New Elementi.Comune
      dbComune.RetrieveFromDb(ClGlobal.prog.Comune, ClGlobal.File_DB, Nothing)
      If nomecomune <> "" Then
        dbComune.Nome = nomecomune
      End If
      ' Minutes come from the signed fraction, so 45.5 gives 30 and -45.5 gives -30; seconds are
      ' not set here.
      dbComune.LatitudineG = CInt(Math.Truncate(Latitudine))
      dbComune.LatitudineM = CInt(Math.Truncate((Latitudine - Math.Truncate(Latitudine)) * 60))
      dbComune.LongitudineG = CInt(Math.Truncate(Longitudine))
      dbComune.LongitudineM = CInt(Math.Truncate((Longitudine - Math.Truncate(Longitudine)) * 60))
      dbComune.Altezza = Altezza
      dbComune.TimeZone = timezone

      If velventomedio <> 0 Then dbComune.Velvento_2013 = Math.Round(velventomedio, 3)
      If DifferenzaTMax <> 0 Then dbComune.DeltaTMax_2013 = Math.Round(DifferenzaTMax, 3)
      dbComune.TMax_Estiva_2013 = Tmin
      dbComune.TRif = Trif

      For i = 1 To 12

        If ConteggioMesi(i) <> 0 Then

          dbComune.Temperatura_MediaMensile_2013(i - 1) = Math.Round(temp_media_mensile(i) / ConteggioMesi(i), 3)
          dbComune.Irradiazione_Diretta_H_2013(i - 1) = Math.Round(irraggi_dir_media_mensile(i) / ConteggioMesi(i), 3)
          dbComune.Irradiazione_Diffusa_H_2013(i - 1) = Math.Round(irraggi_dif_media_mensile(i) / ConteggioMesi(i), 3)
          dbComune.Pe_2013(i - 1) = Math.Round(pe_media_mensile(i) / ConteggioMesi(i), 3)
          dbComune.DeltaTheta_2013(i - 1) = Math.Round(Umax(i) - Umin(i), 3)
        End If
      Next
      dbComune.WriteOnDB(ClGlobal.File_DB, Nothing, False)
      Return nomecomune

    End Function

    ''' <summary>
    ''' Walks a TERMOLOG-style semicolon file with the same day and week counters as
    ''' TrasformaDaTERMOLOG. Every 24 rows it calls irradiazioneBetaGamma2 for the vertical gamma 90
    ''' plane over hour offsets from -3 to 3 in 0.1 steps and hours 1 to 24, with column 4 in the
    ''' global slot and time zone 1; only the ByRef results of the final call remain.
    ''' </summary>
    Public Shared Sub TrasformaDaTERMOLOG2(ByVal csvFile As String, ByVal csvFileTERMOLOG As String, ByVal Latitudine As Double, ByVal longitudine As Double, ByVal riflettanza As Double, ByVal Altezza As Double, ByVal AltezzaStazione As Double, ByVal gradienteT As Double)
      On Error Resume Next
      Dim file As Integer = FreeFile()
      FileOpen(file, csvFileTERMOLOG, OpenMode.Input, OpenAccess.Read, OpenShare.Shared)
      Dim linea As String
      Dim stringaSeparata() As String
      Dim strBuilder As New StringBuilder
      Dim irrad As Double
      Dim mese As Integer, giorno As Integer
      Dim ora As Double, a As Double
      Dim settimanaCorrente As Integer = 1
      Dim GGSettimanaCorrente As Integer = -1
      Dim giornoSettimana As Integer
      Dim giornoPrecedente As Integer
      Dim OraNS2 As Integer

      If IO.File.Exists(csvFile) = True Then
        IO.File.Delete(csvFile)
      End If

      Dim giornoData As DayOfWeek
      Dim irr_sdif As Double, irr_sdir As Double, alfa_sol As Double, we As Double, fi_sol As Double

      Dim min1 As Integer = 1
      Dim c1 As Integer = 1

      Dim Spostadidati As Double = 0
      Dim path_spostadat As String = System.IO.Path.Combine(Programma.Folder_INI(), "spostati.txt")
      If System.IO.File.Exists(path_spostadat) Then
        Spostadidati = Val(System.IO.File.ReadAllText(path_spostadat))
      End If

      strBuilder.Clear()
      While Not EOF(file)
        linea = LineInput(file)
        linea = Replace(linea, ",", ".")
        stringaSeparata = Split(linea, ";")
        If GGSettimanaCorrente = 0 Then
          settimanaCorrente += 1
          GGSettimanaCorrente = 7
        End If

        ora = Val(stringaSeparata(2))
        If ora = 0 And OraNS2 = 0 Then
          OraNS2 = 1
        End If
        ora += OraNS2

        mese = Val(stringaSeparata(0))
        giorno = Val(stringaSeparata(1))
        a = Val(stringaSeparata(4)) 'Altitudine Solare

        If giornoSettimana = 0 Then
          giornoData = New DateTime(2010, mese, giorno).DayOfWeek
          If giornoData = DayOfWeek.Sunday Then
            giornoSettimana = 7
          Else
            giornoSettimana = giornoData
          End If
          If GGSettimanaCorrente = -1 Then
            GGSettimanaCorrente = 7 - (giornoSettimana - 1)
          End If
        Else
          If giorno <> giornoPrecedente Then
            giornoSettimana += 1
            If giornoSettimana = 8 Then
              giornoSettimana = 1
            End If
          End If
        End If
        giornoPrecedente = giorno

        If c1 = 24 Then
          ' 61 offsets times 24 hours make 1464 calls per 24 input rows.
          For spostamento As Double = -3 To 3 Step 0.1
            For oraProva As Double = 1 To 24
              irrad = irradiazioneBetaGamma2(Latitudine, longitudine, min1, 2010, mese, giorno, oraProva + spostamento, a, 0, 0, riflettanza, 90, 90, alfa_sol, fi_sol, we, irr_sdif, irr_sdir)
            Next
          Next
          c1 = 0
        End If
        c1 += 1

        If ora = 24 Then
          GGSettimanaCorrente -= 1
        End If
      End While

      Dim utf8WithoutBom As New System.Text.UTF8Encoding(False)
      System.IO.File.WriteAllText(csvFile, strBuilder.ToString, utf8WithoutBom)
      FileClose(file)

    End Sub

    ''' <summary>
    ''' Converts a TERMOLOG-style semicolon file into the climate file, with 2010 as the year.
    ''' Temperature is corrected for the height difference between site and station, the solar
    ''' position uses time zone 1 and an optional hour offset, and humidity is computed at the site
    ''' height.
    ''' </summary>
    Public Shared Sub TrasformaDaTERMOLOG(ByVal csvFile As String, ByVal csvFileTERMOLOG As String, ByVal Latitudine As Double, ByVal longitudine As Double, ByVal riflettanza As Double, ByVal Altezza As Double, ByVal AltezzaStazione As Double, ByVal gradienteT As Double)
      On Error Resume Next
      Dim file As Integer = FreeFile()
      FileOpen(file, csvFileTERMOLOG, OpenMode.Input, OpenAccess.Read, OpenShare.Shared)
      Dim linea As String
      Dim stringaSeparata() As String
      Dim strBuilder As New StringBuilder
      Dim irrad As Double
      Dim mese As Integer, giorno As Integer
      Dim ora As Double, a As Double
      Dim settimanaCorrente As Integer = 1
      Dim GGSettimanaCorrente As Integer = -1
      Dim giornoSettimana As Integer
      Dim giornoPrecedente As Integer
      Dim OraNS2 As Integer

      If IO.File.Exists(csvFile) = True Then
        IO.File.Delete(csvFile)
      End If

      Dim Te_air As Double, umidità_relativa As Double
      Dim giornoData As DayOfWeek
      Dim irr_sdif As Double, irr_sdir As Double, alfa_sol As Double, we As Double, fi_sol As Double
      ' With a project open, the monthly albedo replaces riflettanza.
      Dim solar_data As Boolean = (ClGlobal.prog IsNot Nothing)

      ' min1 is passed as the time zone, so the solar position is computed for zone 1.
      Dim min1 As Integer = 1

      ' A number in spostati.txt in the INI folder is added to the hour passed to the solar calls,
      ' shifting the sun without changing the written hour; a missing file leaves the shift at 0.
      Dim Spostadidati As Double = 0
      Dim path_spostadat As String = System.IO.Path.Combine(Programma.Folder_INI(), "spostati.txt")
      If System.IO.File.Exists(path_spostadat) Then
        Spostadidati = Val(System.IO.File.ReadAllText(path_spostadat))
      End If

      strBuilder.Clear()
      While Not EOF(file)
        linea = LineInput(file)
        linea = Replace(linea, ",", ".")
        stringaSeparata = Split(linea, ";")
        If GGSettimanaCorrente = 0 Then
          settimanaCorrente += 1
          GGSettimanaCorrente = 7
        End If

        ora = Val(stringaSeparata(2))
        If ora = 0 And OraNS2 = 0 Then
          OraNS2 = 1
        End If
        ora += OraNS2

        ' Columns: 0 month, 1 day, 2 hour, 3 temperature, 4 the value passed in the global
        ' irradiance slot, 5 relative humidity, 6 wind.
        mese = Val(stringaSeparata(0))
        giorno = Val(stringaSeparata(1))
        a = Val(stringaSeparata(4)) 'Altitudine Solare

        If giornoSettimana = 0 Then
          ' The file carries no year, so weekdays are taken from 2010.
          giornoData = New DateTime(2010, mese, giorno).DayOfWeek
          If giornoData = DayOfWeek.Sunday Then
            giornoSettimana = 7
          Else
            giornoSettimana = giornoData
          End If
          If GGSettimanaCorrente = -1 Then
            GGSettimanaCorrente = 7 - (giornoSettimana - 1)
          End If
        Else
          If giorno <> giornoPrecedente Then
            giornoSettimana += 1
            If giornoSettimana = 8 Then
              giornoSettimana = 1
            End If
          End If
        End If
        giornoPrecedente = giorno

        strBuilder.Append("2010")
        strBuilder.Append(";")
        strBuilder.Append(mese.ToString)
        strBuilder.Append(";")
        strBuilder.Append(giorno.ToString)
        strBuilder.Append(";")
        strBuilder.Append(settimanaCorrente.ToString)
        strBuilder.Append(";")
        strBuilder.Append(giornoSettimana.ToString)
        strBuilder.Append(";")
        ' N0 writes the hour without decimals; values up to 24 need no group separator.
        strBuilder.Append(ora.ToString("N0"))
        strBuilder.Append(";")

        Te_air = Val(stringaSeparata(3))
        ' Temperature is shifted by height difference times gradient: station at 200 m, site at
        ' 700 m and gradient 0.006 turn 12.0 into 12.0 - 500 × 0.006 = 9.0.
        Te_air = Te_air - (Altezza - AltezzaStazione) * gradienteT
        strBuilder.Append(Str(Te_air).Trim)
        strBuilder.Append(";")
        ' gg_giulianoEffettivo is 0, so subtracting it before the solar calls and adding it after
        ' leaves ora unchanged.
        Dim gg_giulianoEffettivo As Double = 0

        If solar_data = True Then riflettanza = function_Albedo(ClGlobal.prog.Albedo_Mensile(mese - 1))
        ora -= gg_giulianoEffettivo
        ' Column 4 goes in as the global value, so when nonzero irradiazioneBetaGamma2 splits it;
        ' the direct and diffuse arguments are 0.
        irrad = irradiazioneBetaGamma2(Latitudine, longitudine, min1, 2010, mese, giorno, ora + Spostadidati, a, 0, 0, riflettanza, 180, 90, alfa_sol, fi_sol, we, irr_sdif, irr_sdir)
        strBuilder.Append(Str(irrad).Trim)
        strBuilder.Append(";")
        strBuilder.Append(Str(irrad * we).Trim)
        strBuilder.Append(";")
        irrad = irradiazioneBetaGamma2(Latitudine, longitudine, min1, 2010, mese, giorno, ora + Spostadidati, a, 0, 0, riflettanza, 90, 90, alfa_sol, fi_sol, we, irr_sdif, irr_sdir)
        strBuilder.Append(Str(irrad).Trim)
        strBuilder.Append(";")
        strBuilder.Append(Str(irrad * we).Trim)
        strBuilder.Append(";")
        irrad = irradiazioneBetaGamma2(Latitudine, longitudine, min1, 2010, mese, giorno, ora + Spostadidati, a, 0, 0, riflettanza, 0, 90, alfa_sol, fi_sol, we, irr_sdif, irr_sdir)
        strBuilder.Append(Str(irrad).Trim)
        strBuilder.Append(";")
        strBuilder.Append(Str(irrad * we).Trim)
        strBuilder.Append(";")
        irrad = irradiazioneBetaGamma2(Latitudine, longitudine, min1, 2010, mese, giorno, ora + Spostadidati, a, 0, 0, riflettanza, -90, 90, alfa_sol, fi_sol, we, irr_sdif, irr_sdir)
        strBuilder.Append(Str(irrad).Trim)
        strBuilder.Append(";")
        strBuilder.Append(Str(irrad * we).Trim)
        strBuilder.Append(";")
        irrad = irradiazioneBetaGamma2(Latitudine, longitudine, min1, 2010, mese, giorno, ora + Spostadidati, a, 0, 0, riflettanza, 0, 0, alfa_sol, fi_sol, we, irr_sdif, irr_sdir)
        strBuilder.Append(Str(irrad).Trim)
        strBuilder.Append(";")
        strBuilder.Append(Str(irrad * we).Trim)
        strBuilder.Append(";")

        ora += gg_giulianoEffettivo

        'umidità
        umidità_relativa = Val(stringaSeparata(5))
        ' The site height Altezza sets the air pressure used in the humidity ratio.
        Dim umidità As Double = CalcolaUmiditàAria(Te_air, umidità_relativa, Altezza)
        strBuilder.Append(Str(umidità).Trim)
        strBuilder.Append(";")

        strBuilder.Append(Str(Val(stringaSeparata(6))).Trim)
        strBuilder.Append(";")

        strBuilder.Append(Str(alfa_sol).Trim)
        strBuilder.Append(";")
        strBuilder.Append(Str(fi_sol).Trim)
        strBuilder.Append(";")
        ' The last three fields are column 4 and two zeros, read by LoadData as I_sol, I_sol_Dir
        ' and I_sol_Dif.
        strBuilder.Append(Str(a).Trim)
        strBuilder.Append(";")
        strBuilder.Append("0")
        strBuilder.Append(";")
        strBuilder.Append("0")
        strBuilder.AppendLine()

        If ora = 24 Then
          GGSettimanaCorrente -= 1
        End If
      End While

      Dim utf8WithoutBom As New System.Text.UTF8Encoding(False)
      System.IO.File.WriteAllText(csvFile, strBuilder.ToString, utf8WithoutBom)
      FileClose(file)
    End Sub

    ''' <summary>
    ''' Humidity ratio in g/kg from dry-bulb temperature in °C, relative humidity in % and height.
    ''' The saturation pressure pws is the exponential of a polynomial in absolute temperature plus
    ''' a log term, with one coefficient set below 0 °C and another at or above. pa is 101325 Pa at
    ''' height 0 and falls as halt grows. With pw 1000 Pa at height 0 the result is 0.621945 × 1000
    ''' / 100325 × 1000 ≈ 6.2.
    ''' </summary>
    Private Shared Function CalcolaUmiditàAria(ByVal tbulbosecco As Double, ByVal urel As Double, ByVal halt As Double) As Double
      On Error Resume Next
      Dim D1 As Double = -5674.5359
      Dim D2 As Double = 6.3925247
      Dim D3 As Double = -0.009677843
      Dim D4 As Double = 0.00000062215701
      Dim D5 As Double = 0.0000000020747825
      Dim D6 As Double = -9.484024E-13
      Dim D7 As Double = 4.1635019
      Dim D8 As Double = -5800.2206
      Dim D9 As Double = 1.3914993
      Dim D10 As Double = -0.048640239
      Dim D11 As Double = 0.000041764768
      Dim D12 As Double = -0.000000014452093
      Dim D13 As Double = 6.5459673
      Dim tbulb As Double = 273.15 + tbulbosecco
      ' IIf evaluates both branches, so both polynomials are computed and only the one matching
      ' the temperature is used.
      Dim esponente As Double = IIf(tbulbosecco < 0,
        D1 / tbulb + D2 + D3 * tbulb + D4 * tbulb ^ 2 + D5 * tbulb ^ 3 + D6 * tbulb ^ 4 + D7 * Log(tbulb),
        D8 / tbulb + D9 + D10 * tbulb + D11 * tbulb ^ 2 + D12 * tbulb ^ 3 + D13 * Log(tbulb))
      Dim pws As Double = Exp(esponente)
      Dim pw As Double = pws * urel / 100
      Dim pa As Double = 101325 * (1 - 2.2255770000000003E-05 * halt) ^ 5.2559
      Dim W1 As Double = (0.621945 * pw) / (pa - pw) * 1000
      Return W1
    End Function

    ''' <summary>
    ''' Irradiance on a plane with azimuth gamma_ic and tilt beta_ic in degrees for one hour. It
    ''' finds the solar position, the beam on the plane through the incidence cosine, the sky
    ''' diffuse from clCieloPerez's F1, F2, A and B with the circumsolar term moved to the direct
    ''' side, and ground reflection by RhoGrnd. It returns the total capped at 1300 and gives back
    ''' solar altitude and azimuth in radians, the direct share, and the diffuse and direct parts.
    ''' </summary>
    Public Shared Function irradiazioneBetaGamma2(ByVal Dlat As Double, ByVal Dlong As Double, ByVal TimeZone As Double,
                                                 ByVal nanno As Integer, ByVal nmese As Integer, ByVal ngiorno As Integer,
                                                 ByVal nora As Double, ByVal Gsol_g As Double, ByVal G_sol_d As Double, ByVal G_sol_b As Double,
                                                 ByVal RhoGrnd As Double, ByVal gamma_ic As Double,
                                                 ByVal beta_ic As Double, ByRef alfa As Double, ByRef fi As Double, ByRef alfadiretta As Double,
                                                 ByRef Calcdiftotirr As Double, ByRef Calcdirtotirr As Double) As Double
      'dlat: latitudine geografica
      'dlong: longitudine
      'timezone: fuso
      'nanno: anno
      'nmese: mese
      'ngiorno:giorno
      'nora: ora
      'G_sol_d: Radiazione solare diffusa su piano orizzontale
      'G_sol_b: Radiazione solare diretta su piano orizzontale
      'RhoGrnd: Albedo
      'beta_ic:Tilt
      'gamma_ic:Azimut della superficie
      'Gsol_g: Radiazione globale; se diversa da 0 viene ripartita in diretta e diffusa
      On Error Resume Next
      ' The ByRef parts are cleared first so a night hour returns them as 0; alfa, fi and
      ' alfadiretta are set only at the end and keep their incoming values on the early return.
      Calcdiftotirr = 0
      Calcdirtotirr = 0
      ' A zero year falls back to 2010 so the date can be built.
      If nanno = 0 Then nanno = 2010
      Dim currentDate As Date = New Date(nanno, nmese, ngiorno)
      Dim DayOfYear As Integer = currentDate.DayOfYear
      Dim rad_degree As Double = 180 / PI
      Dim declination As Double = Declinazione(DayOfYear)
      Dim Ohm As Double = AngoloOrario(DayOfYear, nora, TimeZone, Dlong)
      Dim sinAlfa_sol As Double = SinAlpha_sol(DayOfYear, nora, TimeZone, Dlong, Dlat)
      ' Altitude in degrees; below 0.0001 the sun counts as down and the function returns 0.
      Dim alphasol As Double = Gradi(Asin(sinAlfa_sol))
      If alphasol < 0.0001 Then
        alphasol = 0
        sinAlfa_sol = 0
        Return 0
      End If
      Dim CorrectionFactor As Double
      ' Below 10° of altitude a corrected factor replaces 1/sin α: at 5° it gives 1/(0.0872 + 0.15
      ' × 8.885^-1.253) ≈ 10.3 instead of 11.5.
      If alphasol < 10 Then
        CorrectionFactor = 1 / (Sin(Radianti(alphasol)) + (0.15 * (alphasol + 3.885) ^ -1.253))
      Else
        CorrectionFactor = 1 / Sin(Radianti(alphasol))
      End If
      Dim G_solar_const As Double = 1370
      ' The 1370 value is scaled by up to ±3.3% over the year: about 1415 on day 1 and about 1325
      ' near day 182.
      Dim G_sol_on As Double = G_solar_const * (1 + (0.033 * Cos(Radianti(360 / 365 * DayOfYear))))
      ' Eps is the complement of the altitude in degrees and is passed to clCieloPerez.
      Dim Eps As Double = 90 - alphasol
      ' Sine and cosine of the solar azimuth, both divided by cos α; fisol is an arcsine and so
      ' lies between -90 and 90.
      Dim sin_eps_sol As Double = Cos(Radianti(declination)) * Sin(Radianti(180 - Ohm)) / Cos(Asin(sinAlfa_sol))
      Dim cos_eps_sol As Double = (Cos(Radianti(Dlat)) * Sin(Radianti(declination)) + Sin(Radianti(Dlat)) * Cos(Radianti(declination)) * Cos(Radianti(180 - Ohm))) / Cos(Asin(sinAlfa_sol))
      Dim fisol As Double = Gradi(Asin(Cos(Radianti(declination)) * Sin(Radianti(180 - Ohm)) / Cos(Asin(sinAlfa_sol))))
      Dim effe As Double
      Dim sinFisol As Double = fisol
      Dim cosFisol As Double = cos_eps_sol
      Dim cosAlfa As Double = sin_eps_sol
      ' The quadrant is resolved into effe from the signs of cosine and sine; effe, not fisol, is
      ' returned as fi.
      If cosFisol > 0 And cosAlfa >= 0 Then
        effe = 180 - sinFisol
      Else
        If cosFisol < 0 Then
          effe = sinFisol
        Else
          effe = -(180 + sinFisol)
        End If
      End If
      Dim cos_thita_sol_ic As Double = 0
      ' Only planes whose gamma_ic is within 90 of fisol get an incidence cosine; otherwise it
      ' stays 0. With gamma_ic 180 and fisol 30 the difference is 150, so that plane gets no beam.
      Select Case gamma_ic - fisol
        Case Is < -90
          cos_thita_sol_ic = 0
        Case Is > 90
          cos_thita_sol_ic = 0
        Case Else
          cos_thita_sol_ic = CosTeta_sol_ic(declination, Ohm, Dlat, gamma_ic, beta_ic)
      End Select
      Dim rapck As Double = 1.104
      ' A nonzero global value replaces the local copies of G_sol_b and G_sol_d with
      ' RipartisciDirettaDiffusa's split; being ByVal, the caller's variables do not change.
      If Gsol_g <> 0 Then
        RipartisciDirettaDiffusa(DayOfYear, nora, TimeZone, Dlong, Dlat, Gsol_g, G_sol_b, G_sol_d, False)
      End If
      ' Rc = ((Gd + Gb) / Gd + 1.104 α³) / (1 + 1.104 α³) with α in radians: Gd 100, Gb 300 and α
      ' 30° (0.5236 rad) give 4.159 / 1.159 ≈ 3.59. With no diffuse input Rc is 999 and a is 0.
      Dim Rc As Double = IIf(G_sol_d > 0, ((G_sol_d + G_sol_b) / G_sol_d + rapck * Radianti(alphasol) ^ 3) / (1 + rapck * Radianti(alphasol) ^ 3), 999)
      Dim a As Double = IIf(G_sol_d > 0, CorrectionFactor * G_sol_d / G_sol_on, 0)
      Dim CieloPerez As New clCieloPerez(Rc, G_sol_d, a, Eps, cos_thita_sol_ic)
      ' G_sol_b is multiplied by the incidence cosine, so it is treated as a normal-incidence
      ' value; the ground term uses G_sol_b × sin α as its horizontal part.
      Dim G_sol_ic_b As Double = IIf(cos_thita_sol_ic > 0, G_sol_b * cos_thita_sol_ic, 0)
      Dim G_sol_ic_d As Double = IIf(G_sol_d > 0, G_sol_d * ((1 - CieloPerez.F1) * (1 + Cos(Radianti(beta_ic))) / 2 + CieloPerez.F1 * (CieloPerez.A) / CieloPerez.B + CieloPerez.F2 * Sin(Radianti(beta_ic))), 0)
      ' For a vertical plane (1 - cos 90°) / 2 = 0.5, so albedo 0.2 with 500 W/m² of horizontal
      ' global adds 50; a horizontal plane gets no ground term.
      Dim G_sol_ic_g As Double = (G_sol_d + G_sol_b * Sin(Radianti(alphasol))) * RhoGrnd * (1 - Cos(Radianti(beta_ic))) / 2
      ' The circumsolar part is taken from the sky diffuse and added to the beam, so Calcdirtotirr
      ' is beam plus circumsolar and Calcdiftotirr is the remaining sky diffuse plus ground
      ' reflection.
      Dim G_sol_c_d As Double = G_sol_d * CieloPerez.F1 * CieloPerez.A / CieloPerez.B
      Calcdiftotirr = G_sol_ic_d - G_sol_c_d + G_sol_ic_g
      Calcdirtotirr = G_sol_ic_b + G_sol_c_d
      ' A negative diffuse result zeroes both parts, so the total computed next is 0.
      If Calcdiftotirr < 0 Then
        Calcdiftotirr = 0
        Calcdirtotirr = 0
      End If
      Dim irr_totale As Double = Calcdirtotirr + Calcdiftotirr
      ' The cap applies to the returned total only; the parts stay uncapped, so the direct share
      ' below is computed against the capped total.
      If irr_totale > 1300 Then
        irr_totale = 1300
      End If
      If irr_totale < 0 Then irr_totale = 0
      alfa = alphasol / rad_degree
      fi = effe / rad_degree
      ' Callers multiply the returned total by this fraction to get the direct column; it is 0
      ' when the total or the direct part is not positive.
      If irr_totale > 0 AndAlso Calcdirtotirr / irr_totale > 0 Then
        alfadiretta = Calcdirtotirr / irr_totale
      Else
        alfadiretta = 0
      End If
      Return irr_totale
    End Function

    Friend Shared Function Radianti(ByVal angolo As Double) As Double
      Return angolo * Math.PI / 180
    End Function

    Friend Shared Function Gradi(ByVal angolo As Double) As Double
      Return angolo * 180 / Math.PI
    End Function

    ''' <summary>
    ''' Declination in degrees as a Fourier series of the day angle 360/365 × day; day 172 gives
    ''' about 23.4.
    ''' </summary>
    Friend Shared Function Declinazione(ByVal DayOfYear As Integer) As Double
      On Error Resume Next
      Dim D As Double = 360 / 365 * DayOfYear
      Dim declination As Double = 0.33281 - 22.984 * Cos(Radianti(D)) - 0.3499 * Cos(Radianti(2 * D)) - 0.1398 * Cos(Radianti(3 * D)) + 3.7872 * Sin(Radianti(D)) + 0.03205 * Sin(Radianti(2 * D)) + 0.07187 * Sin(Radianti(3 * D))
      Return declination
    End Function

    ''' <summary>
    ''' Offset in hours between the zone meridian and the site: zone 1 at longitude 12.5 gives 1 -
    ''' 0.833 = 0.167.
    ''' </summary>
    Private Shared Function TimeShift(ByVal timeZone As Double, ByVal longitudine As Double) As Double
      On Error Resume Next
      Return timeZone - longitudine / 15
    End Function

    ''' <summary>
    ''' Hour angle in degrees: a piecewise equation of time in minutes, then 15 × (12.5 - (hour -
    ''' eot/60 - shift)), so an hour value of 12.5 with no corrections is solar noon and mornings
    ''' are positive. Day 172 (eot ≈ 1.85), hour 13 and shift 0.167 give 15 × (12.5 - 12.80) ≈ -4.5.
    ''' The result is wrapped into -180 to 180.
    ''' </summary>
    Private Shared Function AngoloOrario(ByVal DayOfYear As Integer, ByVal hour As Double, ByVal timeZone As Double, ByVal longitudine As Double) As Double
      On Error Resume Next
      Dim eot As Double
      If DayOfYear < 21 Then eot = 2.6 + 0.44 * DayOfYear
      If DayOfYear >= 21 And DayOfYear < 136 Then
        eot = 5.2 + 9 * Cos((DayOfYear - 43) * 0.0357)
      End If
      If DayOfYear >= 136 And DayOfYear < 241 Then
        eot = 1.4 - 5 * Cos((DayOfYear - 135) * 0.0449)
      End If
      If DayOfYear >= 241 And DayOfYear < 336 Then eot = -6.3 - 10 * Cos((DayOfYear - 306) * 0.036)
      If DayOfYear >= 336 Then eot = 0.45 * (DayOfYear - 359)
      Dim timeSolarRad As Double = 15 * (12 + 0.5 - (hour - eot / 60 - TimeShift(timeZone, longitudine)))
      If timeSolarRad > 180 Then timeSolarRad -= 360
      If timeSolarRad < -180 Then timeSolarRad += 360
      Return timeSolarRad
    End Function

    ''' <summary>
    ''' Overload taking a date and hour: it builds declination and hour angle, then defers to the
    ''' angle-based overload. The hour is an Integer here, so a fractional hour is rounded.
    ''' </summary>
    Private Shared Function CosTeta_sol_ic(ByVal DayOfYear As Integer, ByVal hour As Integer, ByVal timeZone As Double, ByVal longitudine As Double, ByVal latitudine As Double, ByVal gamma_ic As Double, ByVal beta_ic As Double) As Double
      Dim declination As Double = Declinazione(DayOfYear)
      Dim Ohm As Double = AngoloOrario(DayOfYear, hour, timeZone, longitudine)
      Return CosTeta_sol_ic(declination, Ohm, latitudine, gamma_ic, beta_ic)
    End Function

    ''' <summary>
    ''' Cosine of incidence on a plane of tilt beta_ic and azimuth gamma_ic. With beta_ic 0 it
    ''' reduces to sin δ sin φ + cos δ cos φ cos ω, the same as SinAlpha_sol, which is why the
    ''' horizontal direct part in TrasformaDaCSV equals global minus diffuse.
    ''' </summary>
    Private Shared Function CosTeta_sol_ic(ByVal declination As Double, ByVal Ohm As Double, ByVal latitudine As Double, ByVal gamma_ic As Double, ByVal beta_ic As Double) As Double
      On Error Resume Next
      Dim cosT As Double = _
          Sin(Radianti(declination)) * Sin(Radianti(latitudine)) * Cos(Radianti(beta_ic)) _
          - Sin(Radianti(declination)) * Cos(Radianti(latitudine)) * Sin(Radianti(beta_ic)) * Cos(Radianti(gamma_ic)) _
          + Cos(Radianti(declination)) * Cos(Radianti(latitudine)) * Cos(Radianti(beta_ic)) * Cos(Radianti(Ohm)) _
          + Cos(Radianti(declination)) * Sin(Radianti(latitudine)) * Sin(Radianti(beta_ic)) * Cos(Radianti(gamma_ic)) * Cos(Radianti(Ohm)) _
          + Cos(Radianti(declination)) * Sin(Radianti(beta_ic)) * Sin(Radianti(gamma_ic)) * Sin(Radianti(Ohm))
      Return cosT
    End Function

    ''' <summary>
    ''' Overload taking a date and hour; unlike CosTeta_sol_ic the hour stays a Double, so
    ''' fractional offsets reach AngoloOrario.
    ''' </summary>
    Private Shared Function SinAlpha_sol(ByVal DayOfYear As Integer, ByVal hour As Double, ByVal timeZone As Double, ByVal longitudine As Double, ByVal latitudine As Double) As Double
      Dim declination As Double = Declinazione(DayOfYear)
      Dim Ohm As Double = AngoloOrario(DayOfYear, hour, timeZone, longitudine)
      Return SinAlpha_sol(declination, Ohm, latitudine)
    End Function

    Private Shared Function SinAlpha_sol(ByVal declination As Double, ByVal Ohm As Double, ByVal latitudine As Double) As Double
      On Error Resume Next
      Dim sinAlfasol As Double = Sin(Radianti(declination)) * Sin(Radianti(latitudine)) + Cos(Radianti(declination)) * Cos(Radianti(latitudine)) * Cos(Radianti(Ohm))
      Return sinAlfasol
    End Function

    ''' <summary>
    ''' Solar altitude in radians, with values below 0.0001 degrees clamped to 0; the hour is an
    ''' Integer.
    ''' </summary>
    Private Shared Function AlphaSole(ByVal DayOfYear As Integer, ByVal hour As Integer, ByVal timeZone As Double, ByVal longitudine As Double, ByVal latitudine As Double) As Double
      Dim Alfasole As Double = Gradi(Math.Asin(SinAlpha_sol(DayOfYear, hour, timeZone, longitudine, latitudine)))
      If Alfasole < 0.0001 Then Alfasole = 0
      Return Radianti(Alfasole)
    End Function

    ''' <summary>
    ''' Azimuth in radians with the same quadrant rule as irradiazioneBetaGamma2. No return type is
    ''' declared, so it returns Object and callers convert with CDbl.
    ''' </summary>
    Private Shared Function PhiSole(ByVal DayOfYear As Integer, ByVal hour As Integer, ByVal timeZone As Double, ByVal longitudine As Double, ByVal latitudine As Double)
      On Error Resume Next
      Dim declination As Double = Declinazione(DayOfYear)
      Dim Ohm As Double = AngoloOrario(DayOfYear, hour, timeZone, longitudine)
      Dim sinAlfaSole As Double = SinAlpha_sol(DayOfYear, hour, timeZone, longitudine, latitudine)
      Dim fisol As Double = Gradi(Asin(Cos(Radianti(declination)) * Sin(Radianti(180 - Ohm)) / Cos(Math.Asin(sinAlfaSole))))
      Dim sinFisol As Double = Cos(Radianti(declination)) * Sin(Radianti(180 - Ohm)) / Cos(Math.Asin(sinAlfaSole))
      Dim cosFisol As Double = (Cos(Radianti(latitudine)) * Sin(Radianti(declination)) + Sin(Radianti(latitudine)) * Cos(Radianti(declination)) * Cos(Radianti(180 - Ohm))) / Cos(Math.Asin(sinAlfaSole))
      Dim effe As Double
      If cosFisol > 0 And sinFisol >= 0 Then
        effe = 180 - fisol
      Else
        If cosFisol < 0 Then
          effe = fisol
        Else
          effe = -(180 + fisol)
        End If
      End If
      Return Radianti(effe)
    End Function

    ''' <summary>
    ''' Splits a global horizontal value into diffuse and direct. kt divides by the extraterrestrial
    ''' value for the day, not by its horizontal projection. The diffuse fraction is 1 - 0.09 kt up
    ''' to 0.22, a quartic up to 0.8 and 0.165 above. Direct is the remainder divided by sin α, a
    ''' normal-incidence value. A zero input leaves both outputs as they came, so callers set them
    ''' first.
    ''' </summary>
    Private Shared Sub RipartisciDirettaDiffusa(ByVal DayOfYear As Integer, ByVal hour As Double, ByVal timeZone As Double, ByVal longitudine As Double, ByVal latitudine As Double, ByVal radiazione As Double, ByRef diretta As Double, ByRef diffusa As Double, Optional ByVal appendiceNaevlarix As Boolean = False)
      On Error Resume Next
      If radiazione <> 0 Then
        Dim G_solar_const As Double = 1370
        Dim G_sol_on As Double = G_solar_const * (1 + (0.033 * Cos(Radianti(360 / 365 * DayOfYear))))
        Dim kt As Double = radiazione / G_sol_on

        ' appendiceNaevlarix is read first. The logistic fraction applies only when both the project
        ' flag and appendiceNaevlarix are set.
        If appendiceNaevlarix AndAlso ClGlobal.prog.kt_naevlarix_abilitato Then
          diffusa = 1 / (1 + Math.E ^ (-5 + 8.6 * kt)) * radiazione
        ElseIf kt <= 0.22 Then
          diffusa = radiazione * (1 - 0.09 * kt)
        ElseIf kt > 0.22 And kt <= 0.8 Then
          ' At kt 0.5 the quartic gives 0.9511 - 0.0802 + 1.097 - 2.080 + 0.771 ≈ 0.659 of the
          ' global value as diffuse.
          diffusa = radiazione * (0.9511 - 0.1604 * kt + 4.388 * kt ^ 2 - 16.638 * kt ^ 3 + 12.336 * kt ^ 4)
        ElseIf kt > 0.8 Then
          diffusa = radiazione * 0.165
        End If

        Dim sinAlfaSole As Double = SinAlpha_sol(DayOfYear, hour, timeZone, longitudine, latitudine)
        ' With a global of 685, diffuse 451 and sin α 0.5 the direct value is 234 / 0.5 ≈ 467.
        diretta = (radiazione - diffusa) / sinAlfaSole
        ' Above 1000 the value is capped at 1000, or set to 0 when the sun is within 0.001 of the
        ' horizon, where dividing by sin α inflates it.
        If diretta > 1000 Then
          If sinAlfaSole < 0.001 Then
            diretta = 0
          Else
            diretta = 1000
          End If
        End If
        If diffusa < 0 Then
          diffusa = 0
        End If
      End If
    End Sub

    ''' <summary>
    ''' Irradiance on one plane from a global value, using 2010 day-of-year geometry, a logistic
    ''' diffuse fraction and clCieloPerez coefficient functions. gamma is compared with azimut in
    ''' degrees, while beta goes straight into Cos and Sin and is therefore taken in radians.
    ''' </summary>
    Private Shared Function irradiazioneBetaGamma(ByVal latitudine As Double, ByVal nmese As Integer, ByVal ngiorno As Integer, ByVal nora As Integer, ByVal radiazione As Double, ByVal riflettanza As Double, ByVal gamma As Double, ByVal beta As Double) As Double
      ' gamma: azimut
      ' beta: tilt
      ' riflettanza: albedo
      On Error Resume Next

      ' The decrements are undone by the + 1 terms below, so the date string and tsv use the
      ' original values.
      ngiorno -= 1
      nora -= 1
      nmese -= 1

      ' The date is parsed from a "d/m/2010" string, so its meaning depends on the current
      ' culture's date order.
      Dim dataGiorno As Date = CDate(CStr(ngiorno + 1) & "/" & CStr(nmese + 1) & "/2010")
      Dim gg As Integer = dataGiorno.DayOfYear
      Dim angoloB As Double = 2 * PI * (gg - 1) / 360
      Dim decl As Double = 23.45 * Sin(360 * (284 + gg) / 365 * PI / 180)
      Dim G_on As Double = 1367 * (1.00011 + 0.034221 * Cos(angoloB) + 0.00128 * Sin(angoloB) + 0.000719 * Cos(2 * angoloB) + 0.000077 * Sin(2 * angoloB))
      Dim eqTempo As Double = 3.819718634205488 * (0.000075 + 0.001868 * Cos(angoloB) - 0.032077 * Sin(angoloB) - 0.014615 * Cos(2 * angoloB) - 0.04089 * Sin(2 * angoloB))
      Dim tsv As Double = (nora + 1) + eqTempo + (latitudine - 15) / 15
      Dim angOrario As Double = 15 * (tsv - 12)
      Dim sinAlt As Double = Cos(latitudine * PI / 180) * Cos(decl * PI / 180) * Cos(angOrario * PI / 180) + Sin(latitudine * PI / 180) * Sin(decl * PI / 180)
      Dim altSole As Double = Asin(sinAlt) * 180 / PI
      Dim zenit As Double = 2 * PI * ((90 - altSole) / 360)
      Dim massaAria As Double
      If altSole > 0 Then
        massaAria = 1 / (sinAlt + 0.50572 * (6.07995 + altSole) ^ -1.6364)
      Else
        massaAria = 0
      End If
      Dim sinAzim As Double = Cos(decl * PI / 180) * Sin(angOrario * PI / 180) / Cos(altSole * PI / 180)
      Dim azimAsin As Double = Asin(sinAzim) * 180 / PI
      Dim rappTan As Double = Tan(decl * PI / 180) / Tan(latitudine * PI / 180)
      Dim angLimite As Double = Acos(rappTan) * 180 / PI
      Dim c1 As Double, c2 As Double, c3 As Double
      If Abs(angOrario) <= angLimite Then
        c1 = 1
      Else
        c1 = -1
      End If
      If latitudine - decl >= 0 Then
        c2 = 1
      Else
        c2 = -1
      End If
      If angOrario >= 0 Then
        c3 = 1
      Else
        c3 = -1
      End If
      ' Azimuth from the arcsine with sign fixes: when c1 × c2 is -1 the arcsine is negated and
      ' 180 added with c3's sign, so c1 -1, c2 1, c3 1 give 180 - azimAsin.
      Dim azimut As Double = c1 * c2 * azimAsin + c3 * ((1 - c1 * c2) / 2) * 180
      Dim G_oriz As Double = G_on * sinAlt
      Dim kt As Double = radiazione / G_oriz
      ' Logistic diffuse fraction: kt 0.5 gives 1 / (1 + e^(-0.7)) ≈ 0.668.
      Dim fracDif As Double = 1 / (1 + Exp(-5 + 8.6 * kt))
      Dim diffusa As Double = fracDif * radiazione
      Dim diretta As Double = radiazione - diffusa
      Dim delta As Double = massaAria * diffusa / G_on
      Dim epsilon As Double
      If diffusa > 0 Then
        epsilon = ((diffusa + diretta / sinAlt) / diffusa + 1.041 * zenit ^ 3) / (1 + 1.041 * zenit ^ 3)
      Else
        epsilon = 0
      End If
      Dim F1 As Double = Max(0, clCieloPerez.function_f11(epsilon) + clCieloPerez.function_f12(epsilon) * delta + clCieloPerez.function_f13(epsilon) * zenit)
      Dim F2 As Double = Max(0, clCieloPerez.function_f21(epsilon) + clCieloPerez.function_f22(epsilon) * delta + clCieloPerez.function_f23(epsilon) * zenit)
      Dim cosZenitLim As Double = Max(Cos(1.4835298641951802), Cos(zenit))
      Dim cosIncid As Double
      ' Beam reaches the plane only when the sun's azimuth is within 90 of gamma; rb is capped at
      ' 1.
      If Abs(azimut - gamma) < 90 Then
        cosIncid = sinAlt * Cos(beta) + Cos(altSole * PI / 180) * Cos((azimut - gamma) * PI / 180) * Sin(beta)
      Else
        cosIncid = 0
      End If
      Dim rb As Double = cosIncid / sinAlt
      If rb > 1 Then
        rb = 1
      End If
      Dim cosPos As Double = Max(0, cosIncid)
      Dim diretta_incl As Double = rb * diretta
      Dim diffusa_cielo As Double = diffusa * ((1 - F1) * ((1 + Cos(beta)) / 2) + F1 * cosPos / cosZenitLim + F2 * Sin(beta))
      Dim riflessa As Double = diffusa * riflettanza * ((1 - Cos(beta)) / 2)
      Dim diffusa_incl As Double = diffusa_cielo + riflessa
      irradiazioneBetaGamma = diffusa_incl + diretta_incl
      If irradiazioneBetaGamma < 0 Then
        irradiazioneBetaGamma = 0
      End If
    End Function

    ''' <summary>
    ''' Checks an hourly series for gaps through its week counter. Fewer than 25 records, or none,
    ''' produce the update message. Otherwise a week change of more than +1, or any decrease, is
    ''' reported with its month when its size is under 20: a step from 10 to 12 is reported, while
    ''' 52 to 1 (a difference of -51) passes as a year change. A message equal to the previous one
    ''' is not repeated.
    ''' </summary>
    Public Shared Function checkData(ByVal dati() As clEN_ISO_DIS_52016_Climate, ByRef errore As String) As Boolean
      'Se ci sono 0 saltati all'interno allora i comuni non vanno bene
      On Error Resume Next

      Dim errori As New StringBuilder
      If dati Is Nothing OrElse dati.Length <= 24 Then
        errori.AppendLine("Per il calcolo dinamico orario è necessario aggiornare i dati climatici del comune." & vbCrLf & "Per farlo accedi al menù Relazione -> Comune -> Aggiorna")
      Else
        Dim valoreCorrettomese As Boolean
        Dim mesiDifettosi As String = ""
        Dim mesiDifettoso_precedente As String = ""
        ' Starting from the first record's week makes the first comparison a non-change.
        Dim Valoreprec_week As Integer = dati(0).week
        Dim currentWeek As Integer
        For currentHour As Integer = 0 To dati.Length - 1
          If valoreCorrettomese = False AndAlso dati(currentHour).hour = 1 Then
            valoreCorrettomese = True
            currentWeek = 1
          End If
          If valoreCorrettomese = True Then
            currentWeek += 1
            If currentWeek > 24 Then
              currentWeek = 1
            End If
          End If

          If dati(currentHour).week <> Valoreprec_week Then
            If Math.Abs(dati(currentHour).week - Valoreprec_week) < 20 AndAlso (dati(currentHour).week - Valoreprec_week > 1 OrElse dati(currentHour).week - Valoreprec_week < 0) Then
              mesiDifettosi = "I dati climatici importati sono incompleti nel mese " & dati(currentHour).month.ToString
              If mesiDifettosi <> mesiDifettoso_precedente Then
                errori.AppendLine(mesiDifettosi)
              End If
              mesiDifettoso_precedente = mesiDifettosi
            End If
          End If
          Valoreprec_week = dati(currentHour).week
        Next
      End If
      errore = errori.ToString

      ' True exactly when no message was collected; errore receives the text either way.
      Return errore = ""
    End Function

    ''' <summary>
    ''' Checks a series day by day by sampling every 24th record and comparing its timestamp exactly
    ''' with the expected one. On a mismatch it lists each expected day before the sampled one, then
    ''' expects the day after the sampled one. If records continue to day 2 and the sample at index
    ''' 48 shows day 4, day 3 is listed and day 5 is expected next. A day with missing hours shifts
    ''' later samples off their hour, so they fail the comparison too.
    ''' </summary>
    Public Shared Function checkData_DayByDay(ByRef dati() As clEN_ISO_DIS_52016_Climate, ByRef errore As String) As Boolean
      'Se ci sono 0 saltati all'interno allora i comuni non vanno bene
      On Error Resume Next

      Dim errori As New StringBuilder

      If dati Is Nothing OrElse dati.Length <= 24 Then
        errori.AppendLine("Per il calcolo dinamico orario è necessario aggiornare i dati climatici del comune." & vbCrLf & "Per farlo accedi al menù Relazione -> Comune -> Aggiorna")
      Else
        Dim currentDay As DateTime = dati(0).Data
        Dim sostituisci As Boolean = True
        For i As Integer = 0 To dati.Length - 1 Step 24
          Dim it_day As clEN_ISO_DIS_52016_Climate = dati(i)
          If DateTime.Compare(currentDay, it_day.Data) = 0 Then
            currentDay = currentDay.AddDays(1)
          Else
            If sostituisci Then
              sostituisci = False
              errori.AppendLine("I dati climatici importati sono incompleti. Mancano i valori riferiti ai giorni seguenti:")
            End If
            While DateTime.Compare(currentDay.Date, it_day.Data.Date) < 0
              ' Month names follow the current culture through the "dd MMMM" format.
              errori.AppendLine(" - " & currentDay.ToString("dd MMMM"))
              currentDay = currentDay.AddDays(1)
            End While
            currentDay = currentDay.AddDays(1)
            ' Clearing it_day only drops the local reference; the array passed ByRef is not
            ' changed.
            it_day = Nothing
          End If
        Next
      End If

      errore = errori.ToString

      Return errore = ""
    End Function

    ''' <summary>
    ''' Reads one month of hourly radiation into a 31 × 24 array indexed by day - 1 and hour, from a
    ''' CSV at a fixed path. The header is skipped, the date in column 0 is parsed with CDate, the
    ''' hour is the text before ":" in column 1, and the value in column 4 becomes 0 when
    ''' non-numeric or negative.
    ''' </summary>
    Private Shared Function leggiRadiazione(ByVal mese As Integer) As Double(,)
      On Error Resume Next
      Dim dati(30, 23) As Double
      Dim file As Integer = FreeFile()
      Dim percorso As String = "C:\Users\UtenteDemo\Desktop\sole_dubai2.csv"
      FileOpen(file, percorso, OpenMode.Input)
      LineInput(file)
      Dim g, o As Integer
      Dim prec_ora As Integer = -1
      While Not EOF(file)
        Dim linea As String = LineInput(file)
        Dim stringaSeparata() As String = Split(linea, ";")
        Dim Data As Date = CDate(stringaSeparata(0))
        If Data.Month <> mese Then
          Continue While
        End If
        Dim oraString As String = stringaSeparata(1)
        g = Data.Day - 1
        o = CInt(oraString.Split(":"c)(0))
        Dim rad As Double = 0
        If IsNumeric(stringaSeparata(4)) Then
          rad = Val(stringaSeparata(4))
        End If
        If rad < 0 Then
          rad = 0
        End If
        dati(g, o) = rad

        ' When the hour jumps past the slot after the previous one, that slot gets the previous
        ' hour's value, so a single missing hour is filled; after hour 23 nothing is copied.
        If prec_ora <> 23 Then
          If prec_ora + 1 <> o Then
            dati(g, prec_ora + 1) = dati(g, prec_ora)
          End If
        End If
        prec_ora = o
      End While

      FileClose(file)
      Return dati
    End Function

    ''' <summary>
    ''' For each day of a 365-day year, at a fixed latitude and reference longitude 12, splits the
    ''' horizontal radiation from leggiRadiazione into diffuse and direct, then computes both on
    ''' vertical planes facing eight azimuths 45 apart. It appends one line per hour to a fixed CSV,
    ''' using the same geometry as irradiazioneBetaGamma.
    ''' </summary>
    Public Shared Sub Frazionamento_IrradianzaOrizzontale_Diretta_e_Diffusa()
      On Error Resume Next

      Dim latitudine As Double = 24.7596818
      Dim longitudine_rif As Double = 12
      Dim angoloB(30) As Double
      Dim decl(30) As Double
      Dim G_on(30) As Double
      Dim eqTempo(30) As Double
      Dim tsv(30, 23) As Double
      Dim angOrario(30, 23) As Double
      Dim sinAlt(30, 23) As Double
      Dim altSole(30, 23) As Double
      Dim zenit(30, 23) As Double
      Dim massaAria(30, 23) As Double
      Dim sinAzim(30, 23) As Double
      Dim azimAsin(30, 23) As Double
      Dim rappTan(30, 23) As Double
      Dim angLimite(30, 23) As Double
      Dim c1(30, 23) As Double
      Dim c2(30, 23) As Double
      Dim c3(30, 23) As Double
      Dim azimut(30, 23) As Double
      Dim G_oriz(30, 23) As Double
      Dim kt(30, 23) As Double
      Dim fracDif(30, 23) As Double
      Dim diffusa(30, 23) As Double
      Dim diretta(30, 23) As Double
      Dim delta(30, 23) As Double
      Dim epsilon(30, 23) As Double
      Dim F1(30, 23) As Double
      Dim F2(30, 23) As Double
      Dim cosZenitLim(30, 23) As Double
      Dim radiazione(,) As Double
      Dim beta As Double = PI / 2
      Dim cosIncid(30, 23) As Double
      Dim rb(30, 23) As Double
      Dim diretta_incl(30, 23) As Double
      Dim diffusa_cielo(30, 23) As Double
      Dim riflessa(30, 23) As Double
      Dim diffusa_incl(30, 23) As Double
      Dim cosPos(30, 23) As Double
      Dim riflettanza As Double = 0.2
      Dim percorso As String = "C:\Users\UtenteDemo\Desktop\sole_dubai_calcolato.csv"
      If System.IO.File.Exists(percorso) Then
        System.IO.File.Delete(percorso)
      End If
      ' The header lists the horizontal split first, then a DIFF and DIR pair for each plane in
      ' the loop's gamma order 0, 45, 90, 135, 180, -135, -90, -45.
      System.IO.File.AppendAllText(percorso, "DATE;HOUR;DIFF;DIR;DIFF_S;DIR_S;DIFF_SW;DIR_SW;DIFF_W;DIR_W;DIFF_NW;DIR_NW;DIFF_N;DIR_N;DIFF_NE;DIR_NE;DIFF_E;DIR_E;DIFF_SE;DIR_SE" & vbCrLf)
      Dim strBuilder As New StringBuilder
      Dim dataGiorno As Date
      Dim gg As Integer
      Dim gammaSup As Double

      For mese As Integer = 1 To 12
        radiazione = leggiRadiazione(mese)
        For giorno As Integer = 0 To 30
          ' giorno is 0-based: February stops after 28 days, April, June, September and November
          ' after 30, and the other months run through index 30.
          If giorno = 28 And mese = 2 Then Exit For
          If giorno = 30 And mese = 4 Then Exit For
          If giorno = 30 And mese = 6 Then Exit For
          If giorno = 30 And mese = 9 Then Exit For
          If giorno = 30 And mese = 11 Then Exit For

          strBuilder = New StringBuilder
          dataGiorno = CDate(CStr(giorno + 1) & "/" & CStr(mese) & "/2010")
          gg = dataGiorno.DayOfYear
          angoloB(giorno) = 2 * PI * (gg - 1) / 360
          decl(giorno) = 23.45 * Sin(360 * (284 + gg) / 365 * PI / 180)
          G_on(giorno) = 1367 * (1.00011 + 0.034221 * Cos(angoloB(giorno)) + 0.00128 * Sin(angoloB(giorno)) + 0.000719 * Cos(2 * angoloB(giorno)) + 0.000077 * Sin(2 * angoloB(giorno)))
          eqTempo(giorno) = 3.819718634205488 * (0.000075 + 0.001868 * Cos(angoloB(giorno)) - 0.032077 * Sin(angoloB(giorno)) - 0.014615 * Cos(2 * angoloB(giorno)) - 0.04089 * Sin(2 * angoloB(giorno)))

          For ora As Integer = 0 To 23
            ' Solar time uses longitudine_rif in the same place where irradiazioneBetaGamma uses
            ' its latitude argument.
            tsv(giorno, ora) = (ora + 1) + eqTempo(giorno) + (longitudine_rif - 15) / 15
            angOrario(giorno, ora) = 15 * (tsv(giorno, ora) - 12)
            sinAlt(giorno, ora) = Cos(latitudine * PI / 180) * Cos(decl(giorno) * PI / 180) * Cos(angOrario(giorno, ora) * PI / 180) + Sin(latitudine * PI / 180) * Sin(decl(giorno) * PI / 180)
            altSole(giorno, ora) = Asin(sinAlt(giorno, ora)) * 180 / PI
            zenit(giorno, ora) = 2 * PI * ((90 - altSole(giorno, ora)) / 360)
            massaAria(giorno, ora) = 0
            If altSole(giorno, ora) > 0 Then
              massaAria(giorno, ora) = 1 / (sinAlt(giorno, ora) + 0.50572 * (6.07995 + altSole(giorno, ora)) ^ -1.6364)
            End If
            sinAzim(giorno, ora) = Cos(decl(giorno) * PI / 180) * Sin(angOrario(giorno, ora) * PI / 180) / Cos(altSole(giorno, ora) * PI / 180)
            azimAsin(giorno, ora) = Asin(sinAzim(giorno, ora)) * 180 / PI
            rappTan(giorno, ora) = Tan(decl(giorno) * PI / 180) / Tan(latitudine * PI / 180)
            angLimite(giorno, ora) = Acos(rappTan(giorno, ora)) * 180 / PI
            If Abs(angOrario(giorno, ora)) <= angLimite(giorno, ora) Then
              c1(giorno, ora) = 1
            Else
              c1(giorno, ora) = -1
            End If
            If latitudine - decl(giorno) >= 0 Then
              c2(giorno, ora) = 1
            Else
              c2(giorno, ora) = -1
            End If
            If angOrario(giorno, ora) >= 0 Then
              c3(giorno, ora) = 1
            Else
              c3(giorno, ora) = -1
            End If
            azimut(giorno, ora) = c1(giorno, ora) * c2(giorno, ora) * azimAsin(giorno, ora) + c3(giorno, ora) * ((1 - c1(giorno, ora) * c2(giorno, ora)) / 2) * 180
            G_oriz(giorno, ora) = G_on(giorno) * sinAlt(giorno, ora)
            kt(giorno, ora) = radiazione(giorno, ora) / G_oriz(giorno, ora)
            fracDif(giorno, ora) = 1 / (1 + Exp(-5 + 8.6 * kt(giorno, ora)))
            diffusa(giorno, ora) = fracDif(giorno, ora) * radiazione(giorno, ora)
            diretta(giorno, ora) = radiazione(giorno, ora) - diffusa(giorno, ora)
            delta(giorno, ora) = massaAria(giorno, ora) * diffusa(giorno, ora) / G_on(giorno)
            epsilon(giorno, ora) = 0
            If diffusa(giorno, ora) > 0 Then
              epsilon(giorno, ora) = ((diffusa(giorno, ora) + diretta(giorno, ora) / sinAlt(giorno, ora)) / diffusa(giorno, ora) + 1.041 * zenit(giorno, ora) ^ 3) / (1 + 1.041 * zenit(giorno, ora) ^ 3)
            End If
            F1(giorno, ora) = Max(0, clCieloPerez.function_f11(epsilon(giorno, ora)) + clCieloPerez.function_f12(epsilon(giorno, ora)) * delta(giorno, ora) + clCieloPerez.function_f13(epsilon(giorno, ora)) * zenit(giorno, ora))
            F2(giorno, ora) = Max(0, clCieloPerez.function_f21(epsilon(giorno, ora)) + clCieloPerez.function_f22(epsilon(giorno, ora)) * delta(giorno, ora) + clCieloPerez.function_f23(epsilon(giorno, ora)) * zenit(giorno, ora))
            cosZenitLim(giorno, ora) = Max(Cos(1.4835298641951802), Cos(zenit(giorno, ora)))

            strBuilder.Append(dataGiorno.ToString & ";")
            strBuilder.Append(ora.ToString & ":00;")
            strBuilder.Append(Str(diffusa(giorno, ora)).Trim & ";")
            strBuilder.Append(Str(diretta(giorno, ora)).Trim & ";")

            ' beta is π/2, so all eight planes are vertical; only the azimuth changes.
            For orientamento As Integer = 1 To 8
              Select Case orientamento
                Case 1
                  gammaSup = 0
                Case 2
                  gammaSup = 45
                Case 3
                  gammaSup = 90
                Case 4
                  gammaSup = 135
                Case 5
                  gammaSup = 180
                Case 6
                  gammaSup = -135
                Case 7
                  gammaSup = -90
                Case 8
                  gammaSup = -45
              End Select
              cosIncid(giorno, ora) = 0
              If Abs(azimut(giorno, ora) - gammaSup) < 90 Then
                cosIncid(giorno, ora) = sinAlt(giorno, ora) * Cos(beta) + Cos(altSole(giorno, ora) * PI / 180) * Cos((azimut(giorno, ora) - gammaSup) * PI / 180) * Sin(beta)
              End If
              rb(giorno, ora) = cosIncid(giorno, ora) / sinAlt(giorno, ora)
              If rb(giorno, ora) > 1 Then
                rb(giorno, ora) = 1
              End If
              cosPos(giorno, ora) = Max(0, cosIncid(giorno, ora))
              diretta_incl(giorno, ora) = rb(giorno, ora) * diretta(giorno, ora)
              diffusa_cielo(giorno, ora) = diffusa(giorno, ora) * ((1 - F1(giorno, ora)) * ((1 + Cos(beta)) / 2) + F1(giorno, ora) * cosPos(giorno, ora) / cosZenitLim(giorno, ora) + F2(giorno, ora) * Sin(beta))
              riflessa(giorno, ora) = diffusa(giorno, ora) * riflettanza * ((1 - Cos(beta)) / 2)
              diffusa_incl(giorno, ora) = diffusa_cielo(giorno, ora) + riflessa(giorno, ora)
              strBuilder.Append(Str(diffusa_incl(giorno, ora)).Trim & ";")
              strBuilder.Append(Str(diretta_incl(giorno, ora)).Trim)
              If orientamento < 8 Then
                strBuilder.Append(";")
              End If
            Next
            strBuilder.AppendLine()
          Next
          ' Lines are appended one day at a time, so a failure partway leaves the earlier days in
          ' the file.
          System.IO.File.AppendAllText(percorso, strBuilder.ToString)
        Next
      Next
    End Sub

    ''' <summary>
    ''' MemberwiseClone copies every scalar property; the three dictionaries are rebuilt with the
    ''' same comparer so the copy's entries can change without touching the original, and null
    ''' dictionaries stay null.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
      Dim copia As clEN_ISO_DIS_52016_Climate = DirectCast(Me.MemberwiseClone(), clEN_ISO_DIS_52016_Climate)
      If I_sol_All IsNot Nothing Then
        copia.I_sol_All = New Dictionary(Of String, Double)(I_sol_All, I_sol_All.Comparer)
      End If
      If I_sol_dir_All IsNot Nothing Then
        copia.I_sol_dir_All = New Dictionary(Of String, Double)(I_sol_dir_All, I_sol_dir_All.Comparer)
      End If
      If I_sol_dif_All IsNot Nothing Then
        copia.I_sol_dif_All = New Dictionary(Of String, Double)(I_sol_dif_All, I_sol_dif_All.Comparer)
      End If
      Return copia
    End Function

    ''' <summary>
    ''' No schema is supplied; ReadXml and WriteXml define the format.
    ''' </summary>
    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements IXmlSerializable.GetSchema
      Return Nothing
    End Function

    ''' <summary>
    ''' Reads a record from an element named "c". Attributes other than t, v and h are read only
    ''' when present, so missing ones keep the instance's current values, while Tailored is reset to
    ''' False first. If the current node is not "c" the reader is not advanced.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As XmlReader) Implements IXmlSerializable.ReadXml
      On Error Resume Next
      If reader.Name = "c" Then
        If reader.MoveToAttribute("d") Then
          day = CInt(reader.GetAttribute("d"))
        End If
        If reader.MoveToAttribute("l") Then
          monthday = CInt(reader.GetAttribute("l"))
        End If
        If reader.MoveToAttribute("ho") Then
          hour = CInt(reader.GetAttribute("ho"))
        End If
        If reader.MoveToAttribute("w") Then
          week = CInt(reader.GetAttribute("w"))
        End If
        If reader.MoveToAttribute("m") Then
          month = CInt(reader.GetAttribute("m"))
        End If
        If reader.MoveToAttribute("y") Then
          year = CInt(reader.GetAttribute("y"))
        End If
        tetae_air = Val(reader.GetAttribute("t"))
        vw = Val(reader.GetAttribute("v"))
        H = Val(reader.GetAttribute("h"))
        If reader.MoveToAttribute("i1") Then
          I_sol_N = Val(reader.GetAttribute("i1"))
        End If
        If reader.MoveToAttribute("i2") Then
          I_sol_S = Val(reader.GetAttribute("i2"))
        End If
        If reader.MoveToAttribute("i3") Then
          I_sol_E = Val(reader.GetAttribute("i3"))
        End If
        If reader.MoveToAttribute("i4") Then
          I_sol_W = Val(reader.GetAttribute("i4"))
        End If
        If reader.MoveToAttribute("i5") Then
          I_sol_H = Val(reader.GetAttribute("i5"))
        End If
        If reader.MoveToAttribute("i1d") Then
          I_sol_N_Dir = Val(reader.GetAttribute("i1d"))
        End If
        If reader.MoveToAttribute("i2d") Then
          I_sol_S_Dir = Val(reader.GetAttribute("i2d"))
        End If
        If reader.MoveToAttribute("i3d") Then
          I_sol_E_Dir = Val(reader.GetAttribute("i3d"))
        End If
        If reader.MoveToAttribute("i4d") Then
          I_sol_W_Dir = Val(reader.GetAttribute("i4d"))
        End If
        If reader.MoveToAttribute("i5d") Then
          I_sol_H_Dir = Val(reader.GetAttribute("i5d"))
        End If
        If reader.MoveToAttribute("i6d") Then
          I_sol = Val(reader.GetAttribute("i6d"))
        End If
        If reader.MoveToAttribute("i7d") Then
          I_sol_Dir = Val(reader.GetAttribute("i7d"))
        End If
        If reader.MoveToAttribute("i8d") Then
          I_sol_Dif = Val(reader.GetAttribute("i8d"))
        End If
        If reader.MoveToAttribute("a") Then
          Alfa = Val(reader.GetAttribute("a"))
        End If
        If reader.MoveToAttribute("f") Then
          Fi = Val(reader.GetAttribute("f"))
        End If
        If reader.MoveToAttribute("q") Then
          AlfaDiretta = Val(reader.GetAttribute("q"))
        End If
        Tailored = False
        If reader.MoveToAttribute("tt") Then
          Tailored = CBool(reader.GetAttribute("tt"))
        End If
        ' ReadStartElement moves the reader back from the last attribute to the element and
        ' consumes the start tag; if the end tag of "c" follows it is consumed too, which covers
        ' both the empty and the open-close form.
        reader.ReadStartElement("c")
        If reader.Name = "c" And reader.NodeType = XmlNodeType.EndElement Then
          reader.ReadEndElement()
        End If
      End If
    End Sub

    ''' <summary>
    ''' Writes the record as a "c" element with short attribute names. Temperature, wind, humidity
    ''' and tt are written unconditionally; the other numbers only when positive, and Fi whenever
    ''' nonzero since azimuths can be negative. Omitted values read back as 0 on a new instance. Str
    ''' gives dot decimals that Val in ReadXml parses regardless of culture.
    ''' </summary>
    Public Sub WriteXml(ByVal writer As XmlWriter) Implements IXmlSerializable.WriteXml
      On Error Resume Next
      writer.WriteStartElement("c")
      If day > 0 Then
        writer.WriteAttributeString("d", CStr(day))
      End If
      If monthday > 0 Then
        writer.WriteAttributeString("l", CStr(monthday))
      End If
      If hour > 0 Then
        writer.WriteAttributeString("ho", CStr(hour))
      End If
      If week > 0 Then
        writer.WriteAttributeString("w", CStr(week))
      End If
      If month > 0 Then
        writer.WriteAttributeString("m", CStr(month))
      End If
      If year > 0 Then
        writer.WriteAttributeString("y", CStr(year))
      End If
      writer.WriteAttributeString("t", Str(tetae_air).Trim)
      writer.WriteAttributeString("v", Str(vw).Trim)
      writer.WriteAttributeString("h", Str(H).Trim)
      If I_sol_N > 0 Then
        writer.WriteAttributeString("i1", Str(I_sol_N).Trim)
      End If
      If I_sol_S > 0 Then
        writer.WriteAttributeString("i2", Str(I_sol_S).Trim)
      End If
      If I_sol_E > 0 Then
        writer.WriteAttributeString("i3", Str(I_sol_E).Trim)
      End If
      If I_sol_W > 0 Then
        writer.WriteAttributeString("i4", Str(I_sol_W).Trim)
      End If
      If I_sol_H > 0 Then
        writer.WriteAttributeString("i5", Str(I_sol_H).Trim)
      End If
      If I_sol_N_Dir > 0 Then
        writer.WriteAttributeString("i1d", Str(I_sol_N_Dir).Trim)
      End If
      If I_sol_S_Dir > 0 Then
        writer.WriteAttributeString("i2d", Str(I_sol_S_Dir).Trim)
      End If
      If I_sol_E_Dir > 0 Then
        writer.WriteAttributeString("i3d", Str(I_sol_E_Dir).Trim)
      End If
      If I_sol_W_Dir > 0 Then
        writer.WriteAttributeString("i4d", Str(I_sol_W_Dir).Trim)
      End If
      If I_sol_H_Dir > 0 Then
        writer.WriteAttributeString("i5d", Str(I_sol_H_Dir).Trim)
      End If
      If I_sol > 0 Then
        writer.WriteAttributeString("i6d", Str(I_sol).Trim)
      End If
      If I_sol_Dir > 0 Then
        writer.WriteAttributeString("i7d", Str(I_sol_Dir).Trim)
      End If
      If I_sol_Dif > 0 Then
        writer.WriteAttributeString("i8d", Str(I_sol_Dif).Trim)
      End If
      If Alfa > 0 Then
        writer.WriteAttributeString("a", Str(Alfa).Trim)
      End If
      If Fi <> 0 Then
        writer.WriteAttributeString("f", Str(Fi).Trim)
      End If
      If AlfaDiretta > 0 Then
        writer.WriteAttributeString("q", Str(AlfaDiretta).Trim)
      End If
      ' CStr of a Boolean gives "True" or "False", which CBool in ReadXml turns back into the
      ' flag.
      writer.WriteAttributeString("tt", CStr(Tailored))
      writer.WriteEndElement()
    End Sub

  End Class


End Namespace

' Loads hourly climate records for a municipality and builds an hourly occupancy and set-point
' schedule that lines up index by index with them. The records come from a cached XML file when
' one exists, or else from a province CSV that is converted to an intermediate CSV and read back.
' When enough hours are loaded, the last 336 are copied in front of the series and re-dated to the
' hours just before its start, giving a warm-up block. Progress and plant-calculation requests go
' out as pipe-delimited ASCII datagrams to a loopback port, and a second client set up at
' construction listens on another loopback port. Most methods use On Error Resume Next, so a
' failing statement is skipped instead of reported.
Imports System.Globalization
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports System.Threading
Imports TERMOLOG.Archivi.EN_ISO_DIS_52016


Namespace EN_ISO_DIS_52016
<Serializable()>
Partial Public Class clEN_ISO_DIS_52016
    Implements System.ICloneable, Xml.Serialization.IXmlSerializable
    'Variabile usata per sapere quanti CPU/Thread usare.. di default si usa il numero di core della CPU.. se vuoto metto piu uno.. ad esempio 2 cpu/core mette 3..per avere piu calcoli in parallelo
    Private pThreadTotali As Byte
    Private listOutput_t As List(Of clEN_ISO_DIS_52016_Output_t())
    Private listStructures As List(Of List(Of clEN_ISO_DIS_52016_Structure))
    Private listSonde As List(Of Dictionary(Of Integer, clEN_ISO_DIS_52016_Probes))

    ''' <summary>
    ''' Raised by annullaCalcolo to signal that the calculation has been cancelled.
    ''' </summary>
    Private calcoloAnnullato As Boolean = False
    Private salvaOutputParziale As Boolean = False
    ''' <summary>
    ''' Released one count each by rilasciaTuttiISemafori, so any thread blocked on one of them is
    ''' let go.
    ''' </summary>
    Private lstSemaforoCalcImp As List(Of Semaphore)


    ''' <summary>
    ''' Number of hourly records (14 days × 24 h) that ImportaShadow copies from the end of the
    ''' loaded series to its front. It is also the minimum series length for that copy to happen.
    ''' </summary>
    Private Const periodoCalibrazione As Integer = 336
    'EN ISO DIS 52016-1
    Private Const P_atm As Double = 100000 'Pa 'Atmospheric pressure
    Private Const c_a As Double = 1006 'J/kgK ' specific heat capacity of air
    Private Const rho_a As Double = 1.204 'kg/m3 'air density
    Private Const v_int As Double = 0 'm3/m2/h 'specific infiltration by internal leakage
    Private Const sigma As Double = 5.67 * (10 ^ -8) 'W/(m2K4) 'Stefan-Boltzman constant
    Private Const f_int_c As Double = 0.5
    Private Const f_sol_c As Double = 0.5
    Private Const f_H_c As Double = 0.4
    Private Const f_C_c As Double = 0.4
    Private Const kappa_int As Double = 10000 'J/k 'internal effective thermal capacity
    Private Const cSeconds As Double = 3600 '3600 secondi =1 ora

    'Thread Multiplo
    Dim dictThread As Dictionary(Of Integer, System.Threading.Thread)

    Dim ElnMax, PlnMax, Eln As Integer
    Dim MatA(,) As Double
    Dim xtest As Double
    Dim XTemp As Double
    Dim VecB(,) As Double
    Dim Pln() As Integer, PlnSum() As Integer

    Dim nrHCmodes As Integer


    Private pDizTau As List(Of TauWindows)

    ''' <summary>
    ''' Sending client, bound to a loopback port the OS chooses; notificaProgress and
    ''' richiediCalcoloImpianto point it at general.socketTX before each send.
    ''' </summary>
    Private udpClient As System.Net.Sockets.UdpClient
    ''' <summary>
    ''' Listening client bound to loopback port general.socketRX, which starts receiving
    ''' asynchronously in the constructor.
    ''' </summary>
    Private receivingUDPClient As System.Net.Sockets.UdpClient
    Private ricezioneAvviata As Boolean = False

    ''' <summary>
    ''' Raises the cancellation flag, calls Thread.Abort on every thread registered in dictThread
    ''' and empties the dictionary, so a second call has nothing left to abort.
    ''' </summary>
    Public Sub annullaCalcolo()
        calcoloAnnullato = True
        For Each p As KeyValuePair(Of Integer, System.Threading.Thread) In dictThread
            Dim newThread As System.Threading.Thread = p.Value
            newThread.Abort()
        Next
        dictThread.Clear()
    End Sub
    ''' <summary>
    ''' Semaphore.Release raises SemaphoreFullException when a semaphore is already at its maximum
    ''' count, and nothing here catches it.
    ''' </summary>
    Private Sub rilasciaTuttiISemafori()
        For Each sem As Semaphore In lstSemaforoCalcImp
            sem.Release()
        Next

    End Sub

    ''' <summary>
    ''' Sends guid|thread|time|length|maxStep|step|PROGRESS. Str puts a leading space before
    ''' positive numbers, so thread 2 is sent as " 2" and the receiver has to trim each field. Send
    ''' errors are only written to the console.
    ''' </summary>
    Private Sub notificaProgress(ByVal GUIDistanzaCalcolo As String, ByVal numeroThread As Byte, ByVal tempoDiCalcolo As Single, ByVal lunghezzaCalcolo As Long, ByVal maxStep As Integer, ByVal stepAttuale As Integer)
        ' For UDP, Connect only fixes the default remote endpoint and no handshake takes place.
        udpClient.Connect(System.Net.IPAddress.Loopback, general.socketTX)
        Dim command As String = GUIDistanzaCalcolo & "|" & Str(numeroThread) & "|" & Str(tempoDiCalcolo) & "|" & Str(lunghezzaCalcolo) & "|" & Str(maxStep) & "|" & Str(stepAttuale) & "|PROGRESS"
        Dim sendBuffer As Byte() = System.Text.Encoding.ASCII.GetBytes(command)
        Try
            udpClient.Send(sendBuffer, sendBuffer.Length)
        Catch ex As Exception
            Console.WriteLine(ex.ToString())
        End Try

    End Sub
    ''' <summary>
    ''' Asks the listener on general.socketTX to run the plant calculation for one thread and step.
    ''' The time and length fields are sent as literal 0, so the message keeps the same seven-field
    ''' layout as PROGRESS.
    ''' </summary>
    Private Sub richiediCalcoloImpianto(ByVal GUIDistanzaCalcolo As String, ByVal numeroThread As Byte, ByVal maxStep As Integer, ByVal stepAttuale As Integer)
        udpClient.Connect(System.Net.IPAddress.Loopback, general.socketTX)
        Dim command As String = GUIDistanzaCalcolo & "|" & Str(numeroThread) & "|0|0|" & Str(maxStep) & "|" & Str(stepAttuale) & "|CALCIMP"

        Dim sendBuffer As Byte() = System.Text.Encoding.ASCII.GetBytes(command)
        Try
            udpClient.Send(sendBuffer, sendBuffer.Length)

        Catch ex As Exception
            Console.WriteLine(ex.ToString())

        End Try
    End Sub

    Private Sub interpretaRispostaUDP(ByVal ar As IAsyncResult)
        On Error Resume Next
        Return
        Dim u As Net.Sockets.UdpClient = CType(CType(ar.AsyncState, udpState).u, Net.Sockets.UdpClient)
        Dim e As Net.IPEndPoint = CType(CType(ar.AsyncState, udpState).e, Net.IPEndPoint)
        Dim receiveBytes As Byte() = u.EndReceive(ar, e)
        Dim receiveString As String = System.Text.Encoding.ASCII.GetString(receiveBytes)
        Dim tmpSplit() As String = receiveString.Split("|"c)
        Dim GUIDistanzaCalcolo As String = tmpSplit(0)
        Dim comando As String = tmpSplit(1)
        Dim numeroThread As Byte = CByte(tmpSplit(2))
        salvaOutputParziale = False
        Select Case comando.ToUpper
            Case "ABORT"
                If GUIDistanzaCalcolo = String.Concat(GUIDZona, "_", LastGUIDLocale) Then
                    annullaCalcolo()
                    rilasciaTuttiISemafori()
                End If

            Case "ABORTSAVE"
                If GUIDistanzaCalcolo = String.Concat(GUIDZona, "_", LastGUIDLocale) Then
                    calcoloAnnullato = True
                    salvaOutputParziale = True
                    rilasciaTuttiISemafori()
                End If
            Case "ABORTALL"

                annullaCalcolo()
                rilasciaTuttiISemafori()
            Case "ABORTALLSAVE"
                calcoloAnnullato = True
                salvaOutputParziale = True
                rilasciaTuttiISemafori()
            Case "CALCIMPDONE"
                lstSemaforoCalcImp(numeroThread).Release()

            Case Else
                Console.WriteLine("Comando non supportato")
        End Select
        Dim state As New udpState
        state.u = u
        state.e = e
        u.BeginReceive(New AsyncCallback(AddressOf interpretaRispostaUDP), state)

    End Sub

    ''' <summary>
    ''' Gives the object a fresh GUID and an empty name and description, then runs init and stores
    ''' both port numbers in general. It creates the thread dictionary and semaphore list that
    ''' annullaCalcolo and rilasciaTuttiISemafori go through. Sockets are opened only when noUDP is
    ''' False.
    ''' </summary>
    Public Sub New(Optional ByVal noUDP As Boolean = False, Optional ByVal socketTX As Integer = -1, Optional ByVal socketRX As Integer = -1)
        GUID = System.Guid.NewGuid.ToString
        Name = ""
        Description = ""

        init()
        general.socketTX = socketTX
        general.socketRX = socketRX
        dictThread = New Dictionary(Of Integer, System.Threading.Thread)
        lstSemaforoCalcImp = New List(Of Semaphore)
        If noUDP = False AndAlso ricezioneAvviata = False Then
            ' Port 0 lets the operating system pick a free local port for sending.
            udpClient = New System.Net.Sockets.UdpClient(New System.Net.IPEndPoint(System.Net.IPAddress.Loopback, 0))
            ricezioneAvviata = True
            'udp receive
            Dim endPoint As New System.Net.IPEndPoint(System.Net.IPAddress.Loopback, general.socketRX)
            receivingUDPClient = New System.Net.Sockets.UdpClient(endPoint)
            Dim state As New udpState
            state.u = receivingUDPClient
            state.e = endPoint
            ' The state object carries the client and endpoint that the callback needs for
            ' EndReceive and for starting the next receive.
            receivingUDPClient.BeginReceive(New AsyncCallback(AddressOf interpretaRispostaUDP), state)
        End If
    End Sub
    ''' <summary>
    ''' Closes both the sending and the listening UDP client.
    ''' </summary>
    Public Sub chiudi()
        receivingUDPClient.Close()
        udpClient.Close()
    End Sub
    ''' <summary>
    ''' Fixed path of the intermediate hourly CSV in the archive folder; ImportaDatiDaTermolog
    ''' writes it, reads it back and then deletes it.
    ''' </summary>
    Public Shared Function GetCSV_Intermedio() As String
        Dim path As String = TERMOLOG.Strumenti.Programma.Folder_Archivi
        Dim nomefile As String = IO.Path.Combine(path, "importa_dati_ora.csv")
        Return nomefile
    End Function

    ''' <summary>
    ''' Crea il file intermedio xxxx.csv partendo dai dati del TERMOLOG partendo dal nome della provincia e da li mette i dati nella struttura climate
    ''' </summary>
    Public Sub ImportaDatiDaTermolog(ByVal nomeProvincia As String, ByVal latitudine As Double, ByVal longitudine As Double, ByVal Altezza As Double, ByVal AltezzaStazione As Double, ByVal zonaGeografica As String, ByVal tailored As Boolean)
        On Error Resume Next

        ' climate is cleared first, so when the province CSV is missing the object is left with no
        ' standard climate data.
        climate = Nothing
        Dim nf_CSV_Finale As String = GetCSV_Intermedio()
        Dim nf_CSV_ProvinciaTERMOLOG As String = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Eseguibile_Archivi, nomeProvincia & ".csv")
        If IO.File.Exists(nf_CSV_ProvinciaTERMOLOG) = False Then Exit Sub
        Dim theta_sup As Double
        Dim GradienteTemperatura As Double = TERMOLOG.Archivi.Elementi.Comune.Calcola_GradienteTemperatura(zonaGeografica)
        ' The conversion gets the site and station heights together with the zone's temperature
        ' gradient, and writes the intermediate CSV that ImportaShadow reads next.
        TERMOLOG.Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_Climate.TrasformaDaTERMOLOG(nf_CSV_Finale, nf_CSV_ProvinciaTERMOLOG, latitudine, longitudine, theta_sup, Altezza, AltezzaStazione, GradienteTemperatura)
        ' ImportaShadow replaces climate and climateStandard here and rebuilds the schedule, and
        ' the intermediate file is deleted right after so it does not outlive one import.
        ImportaShadow(nf_CSV_Finale, tailored)
        If IO.File.Exists(nf_CSV_Finale) Then
            IO.File.Delete(nf_CSV_Finale)
        End If
    End Sub

    ''' <summary>
    ''' Maps a municipality GUID to its cached climate XML file and creates the Dati climatici
    ''' folder if needed. An empty or missing GUID maps to comune_vuoto.xml.
    ''' </summary>
    Public Shared Function GetXML_DatiClimatici(ByVal guidComune As String) As String
        If String.IsNullOrEmpty(guidComune) Then guidComune = "comune_vuoto"
        Dim cartella As String = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Archivi, "Dati climatici")
        If IO.Directory.Exists(cartella) = False Then IO.Directory.CreateDirectory(cartella)
        Dim nomefile As String = IO.Path.Combine(cartella, guidComune & ".xml")
        Return nomefile
    End Function

    ''' <summary>
    ''' Importa i dati climatici per un solo comune e li salva in Motore
    ''' </summary>
    Public Sub ImportaDatiClimatici(ByVal comune As Comune, Optional ByVal salvaMotore As Boolean = True)
        ' The cached XML is preferred, and the province CSV is converted only when that file is
        ' absent.
        On Error Resume Next

        Dim nomeClimaComune As String = GetXML_DatiClimatici(comune.GUID)
        If IO.File.Exists(nomeClimaComune) Then
            Me.CaricaClima(nomeClimaComune)
            If salvaMotore = True AndAlso (Not String.IsNullOrEmpty(folderTemp)) Then
                ' With a single argument Path.Combine returns the path unchanged. Only the
                ' standard climate is written to the engine climate file.
                Dim nomeFileMotore As String = IO.Path.Combine(File_ClimaMotoreH)
                Me.SalvaClima(nomeFileMotore, True, False)
            End If
        Else
            ' The final False makes ImportaShadow fill climate and climateStandard rather than
            ' climateTailored. This branch does not write the cached XML.
            ImportaDatiDaTermolog(comune.Stazione.Provincia,
                                  comune.Latitudine_sessagesimale,
                                  comune.Longitudine_sessagesimale,
                                  comune.Altezza,
                                  comune.Stazione.Altezza,
                                  comune.ZonaGeografica,
                                  False)
        End If


        ' The engine file is saved whichever way the climate was obtained, but only when a temp
        ' folder is set.
        If salvaMotore = True AndAlso (Not String.IsNullOrEmpty(folderTemp)) Then
            Dim nomefilet As String = IO.Path.Combine(File_MotoreH)
            Me.Salva(nomefilet)
        End If
    End Sub

    ''' <summary>
    ''' Writes a clima element with a climate child and a climatetailored child. A child whose data
    ''' is absent or not requested gets n=0 and no records. Day and hour are always written as 0,
    ''' and the first record's day and hour go on the parent as d and h. Week or year is written as
    ''' 0 when it equals the previous record's value. Each record is restored after writing.
    ''' </summary>
    Public Sub SalvaClima(ByVal nome As String, ByVal salvaStandard As Boolean, ByVal salvaTailored As Boolean)
        On Error Resume Next
        Dim wr As New IO.StreamWriter(nome)

        Dim XMLwr As New Xml.XmlTextWriter(wr)
        XMLwr.WriteStartElement("clima")

        If salvaStandard AndAlso climate IsNot Nothing Then
            XMLwr.WriteStartElement("climate")
            XMLwr.WriteAttributeString("n", climate.Length.ToString)
            XMLwr.WriteAttributeString("d", climate(0).day.ToString)
            XMLwr.WriteAttributeString("h", climate(0).hour.ToString)

            Dim lastWeek As Integer = climate(0).week
            Dim lastYear As Integer = climate(0).year
            Dim lastDay As Integer = climate(0).day
            Dim lastHour As Integer = climate(0).hour

            For i As Integer = 0 To climate.Length - 1
                ' Example: weeks 1,1,1,2 are written as 1,0,0,2, and index 0 is always written in
                ' full.
                If i > 0 And lastWeek = climate(i).week Then climate(i).week = 0
                If i > 0 And lastYear = climate(i).year Then climate(i).year = 0

                ' lastDay and lastHour only hold the value being blanked so it can be put back
                ' after WriteXml.
                lastDay = climate(i).day : climate(i).day = 0
                lastHour = climate(i).hour : climate(i).hour = 0

                climate(i).WriteXml(XMLwr)

                If climate(i).week = 0 Then climate(i).week = lastWeek
                If climate(i).year = 0 Then climate(i).year = lastYear
                climate(i).day = lastDay
                climate(i).hour = lastHour

                lastWeek = climate(i).week
                lastYear = climate(i).year

            Next

            XMLwr.WriteEndElement()
        Else
            XMLwr.WriteStartElement("climate")
            XMLwr.WriteAttributeString("n", "0")
            XMLwr.WriteEndElement()
        End If

        ' The same compaction as above, applied to the tailored array.
        If salvaTailored AndAlso climateTailored IsNot Nothing Then
            XMLwr.WriteStartElement("climatetailored")
            XMLwr.WriteAttributeString("n", climateTailored.Length.ToString)
            XMLwr.WriteAttributeString("d", climateTailored(0).day.ToString)
            XMLwr.WriteAttributeString("h", climateTailored(0).hour.ToString)

            Dim lastWeek As Integer = climateTailored(0).week
            Dim lastYear As Integer = climateTailored(0).year
            Dim lastDay As Integer = climateTailored(0).day
            Dim lastHour As Integer = climateTailored(0).hour

            For i As Integer = 0 To climateTailored.Length - 1
                If i > 0 And lastWeek = climateTailored(i).week Then climateTailored(i).week = 0
                If i > 0 And lastYear = climateTailored(i).year Then climateTailored(i).year = 0

                lastDay = climateTailored(i).day : climateTailored(i).day = 0
                lastHour = climateTailored(i).hour : climateTailored(i).hour = 0

                climateTailored(i).WriteXml(XMLwr)

                If climateTailored(i).week = 0 Then climateTailored(i).week = lastWeek
                If climateTailored(i).year = 0 Then climateTailored(i).year = lastYear
                climateTailored(i).day = lastDay
                climateTailored(i).hour = lastHour

                lastWeek = climateTailored(i).week
                lastYear = climateTailored(i).year

            Next

            XMLwr.WriteEndElement()
        Else
            XMLwr.WriteStartElement("climatetailored")
            XMLwr.WriteAttributeString("n", "0")
            XMLwr.WriteEndElement()
        End If


        XMLwr.WriteEndElement()

        XMLwr.Close()
        wr.Close()
    End Sub

    ''' <summary>
    ''' Reads the intermediate CSV into records. When it holds at least periodoCalibrazione hours,
    ''' it prepends a warm-up block, then stores the result as tailored or standard climate and
    ''' rebuilds the schedule.
    ''' </summary>
    Private Sub ImportaShadow(ByVal nf As String, ByVal Tailored As Boolean)
        On Error Resume Next
        Dim clDefault As Calendar = DateTimeFormatInfo.CurrentInfo.Calendar

        Dim newClimate As New List(Of clEN_ISO_DIS_52016_Climate)
        newClimate = clEN_ISO_DIS_52016_Climate.LoadData(nf)
        'testo la lunghezza del file
        If newClimate.Count >= periodoCalibrazione Then
            'testo se ha il periodo dello spinup
            Dim newClimate_FirstWeek As New List(Of clEN_ISO_DIS_52016_Climate)
            ' The warm-up block is dated backwards from the first loaded record, one hour earlier
            ' for each copied record.
            Dim dataStep As Date = newClimate(0).Data
            Dim iStart As Integer = newClimate.Count - 1
            Dim iEnd As Integer = newClimate.Count - periodoCalibrazione
            ' Walks the last 336 records from the end backwards. Example: 8760 records give iStart
            ' 8759 and iEnd 8424, so record 8759 is dated one hour before record 0 and record 8424
            ' is dated 336 hours before it.
            For index As Integer = iStart To iEnd Step -1
                dataStep = dataStep.AddHours(-1)
                newClimate_FirstWeek.Add(CType(newClimate(index).Clone, clEN_ISO_DIS_52016_Climate))
                newClimate_FirstWeek(newClimate_FirstWeek.Count - 1).year = dataStep.Year
                newClimate_FirstWeek(newClimate_FirstWeek.Count - 1).month = dataStep.Month
                newClimate_FirstWeek(newClimate_FirstWeek.Count - 1).monthday = dataStep.Day
                ' DateTime hours run from 0 to 23 while the records use 1 to 24, hence the +1.
                newClimate_FirstWeek(newClimate_FirstWeek.Count - 1).hour = dataStep.Hour + 1
                ' Week numbers use the current culture's calendar with the first-four-day rule and
                ' Monday as the first day.
                newClimate_FirstWeek(newClimate_FirstWeek.Count - 1).week = clDefault.GetWeekOfYear(dataStep, CalendarWeekRule.FirstFourDayWeek, DayOfWeek.Monday)
                ' Days are numbered Monday=1 to Sunday=7, since DayOfWeek gives Sunday as 0.
                If dataStep.DayOfWeek = DayOfWeek.Sunday Then
                    newClimate_FirstWeek(newClimate_FirstWeek.Count - 1).day = 7
                Else
                    newClimate_FirstWeek(newClimate_FirstWeek.Count - 1).day = CType(dataStep.DayOfWeek, Integer)
                End If

            Next
            'ho una settimana di input negativo
            'e lo devo posizionare al tempo mentre io restituisco il tempo post
            For index As Integer = 0 To newClimate_FirstWeek.Count - 1
                ' Inserting each copy at position 0 reverses the backward-built list, so the block
                ' ends up in date order, with the copy dated one hour before the original start
                ' placed directly before it. Example: 8760 records become 9096.
                newClimate.Insert(0, CType(newClimate_FirstWeek(index).Clone, clEN_ISO_DIS_52016_Climate))
            Next
        End If

        'fine
        If Tailored = True Then
            climateTailored = newClimate.ToArray()
        Else
            climate = newClimate.ToArray()
            ' Array.Clone makes a shallow copy, so climateStandard is a separate array that holds
            ' the same record objects as climate.
            climateStandard = CType(climate.Clone, clEN_ISO_DIS_52016_Climate())
        End If
        ' The schedule is rebuilt after every import, tailored ones included.
        setupSchedule()

    End Sub
#Region "Schedule"
    ''' <summary>
    ''' Builds one schedule entry per hour, starting at midnight of DataStart and running for
    ''' HoursCount hours, filling one whole day on each outer pass.
    ''' </summary>
    Public Sub setupSchedule()
        On Error Resume Next
        ' Formatting and reparsing with the invariant culture keeps only the date, so the schedule
        ' starts at 00:00.
        Dim dt As Date = Date.ParseExact(DataStart.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture), "dd/MM/yyyy", CultureInfo.InvariantCulture)
        Dim numeroOre As Integer = HoursCount()
        ' An upper bound of numeroOre-1 gives exactly numeroOre entries, and zero hours still
        ' gives a one-entry array.
        schedule = New clEN_ISO_DIS_52016_Schedule(CInt(IIf(numeroOre > 0, numeroOre - 1, 0))) {}

        Dim passo As Integer = 24
        Dim ore As Integer = 0
        ' Example: numeroOre 48 gives outer passes at 1 and 25, each filling 24 hours, which
        ' covers entries 0 to 47.
        For giorno As Integer = 1 To numeroOre Step passo
            For h As Integer = 1 To 24
                schedule(ore) = New clEN_ISO_DIS_52016_Schedule
                schedule(ore).hour = h
                schedule(ore).month = dt.Month
                If dt.DayOfWeek = DayOfWeek.Sunday Then
                    schedule(ore).day = 7
                Else
                    schedule(ore).day = CType(dt.DayOfWeek, Integer)
                End If

                ' The week is copied from the climate record with the same index, so climate must
                ' hold at least as many records as the schedule.
                schedule(ore).week = climate(ore).week
                ' AndAlso binds tighter than Or, so 19–22 h counts as occupied on every day, 6–7 h
                ' only Monday to Friday, and 7–22 h on Saturday and Sunday. Example: Tuesday at 8
                ' h is unoccupied, while Saturday at 8 h is occupied.
                If (schedule(ore).day <= 5 AndAlso (6 <= h And h <= 7)) Or (19 <= h And h <= 22) Then
                    schedule(ore).occupancy = True
                ElseIf schedule(ore).day >= 6 AndAlso (7 <= h And h <= 22) Then
                    schedule(ore).occupancy = True
                Else
                    schedule(ore).occupancy = False
                End If
                ' Occupied hours use ventilation 1.21 with the occupied gains and set-points; all
                ' other hours use the 24x7 values and the set-back set-points.
                schedule(ore).vent = CDbl(IIf(schedule(ore).occupancy, 1.21, general.Five_24x7))
                schedule(ore).internalGain = CDbl(IIf(schedule(ore).occupancy, general.qint_tot_occ, general.qint_tot_24x7))
                schedule(ore).setPointH = CDbl(IIf(schedule(ore).occupancy, general.theta_int_set_H, general.theta_int_set_H_setBack))
                schedule(ore).setPointC = CDbl(IIf(schedule(ore).occupancy, general.theta_int_set_C, general.theta_int_set_C_setBack))
                ore += 1
                dt = DateAdd(DateInterval.Hour, 1, dt)
            Next
        Next

    End Sub
#End Region

#Region "Calcolo da Web"

#End Region

End Class
End Namespace

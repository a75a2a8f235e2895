' Loads hourly climate data and derives annual totals plus daily and monthly statistics from it,
' all held in fields of the partial class. ImportaShadow reads a CSV into climate or
' climateTailored, puts in front of it a warm-up block of periodoCalibrazione hours taken from the
' file's last hours, and then calls setupSchedule. CreaTailored copies climate into
' climateTailored, and GeneraEsempioImportazione writes a sample import file. MedieGiornaliere
' turns the hourly climate, output_t and Sonde values into per-day Max/Min/Avg records, trims the
' leading days, and then calls MedieMensili, which groups those days into months. Every method
' here except CreaTailored runs under On Error Resume Next, so a failing statement is skipped
' silently and no exception reaches the caller.
Imports System.Data.SqlServerCe
Imports System.Globalization
Imports System.Xml.Serialization

Imports TERMOLOG.Strumenti

Namespace EN_ISO_DIS_52016
    Partial Public Class clEN_ISO_DIS_52016
        Implements ICloneable, IXmlSerializable

#Region "proprietà base"

#End Region

        ''' <summary>
        ''' Writes a sample CSV to filenameCSV for the chosen import type. A ready-made template
        ''' from the templates folder is preferred and copied over the target. When the type has no
        ''' template or the template file is absent, the sample is generated from the loaded climate
        ''' array instead. Because of On Error Resume Next, a bad path or a locked file produces no
        ''' exception, so a caller that needs the file should check that it exists.
        ''' </summary>
        Sub GeneraEsempioImportazione(filenameCSV As String, tipoImport As E_TIPO_IMPORTAZIONE)
            On Error Resume Next
            Dim esempio As String = System.String.Empty
            ' An enum value not listed here leaves esempio empty, and the check below then sends
            ' it to the generated sample.
            Select Case tipoImport
                Case E_TIPO_IMPORTAZIONE.SoloOrizzontale
                    esempio = System.IO.Path.Combine(Strumenti.Programma.Folder_Templates, "Esempio importazione dati climatici IsolH.csv")
                Case E_TIPO_IMPORTAZIONE.DirettaDiffusa
                    esempio = System.IO.Path.Combine(Strumenti.Programma.Folder_Templates, "Esempio importazione dati climatici Isol_b Isol_d.csv")
                Case E_TIPO_IMPORTAZIONE.IrradOrientamenti
                    esempio = System.IO.Path.Combine(Strumenti.Programma.Folder_Templates, "Esempio importazione dati climatici tutti.csv")

            End Select
            ' Either an empty path or a template missing on disk leads to the generated fallback
            ' rather than a failed copy.
            If (System.String.IsNullOrEmpty(esempio) OrElse IO.File.Exists(esempio) = False) Then
                ' Passes the currently loaded climate array along with the import type.
                clEN_ISO_DIS_52016_Climate.GeneraEsempioCSV(filenameCSV, climate, tipoImport)
            Else
                ' The True argument overwrites any file already at filenameCSV.
                IO.File.Copy(esempio, filenameCSV, True)
            End If
        End Sub

        ''' <summary>
        ''' Reads climate records from nf and stores them as the tailored or the standard climate.
        ''' When the file holds at least periodoCalibrazione records, the last periodoCalibrazione
        ''' records are cloned, re-dated to the hours just before the first record, and inserted at
        ''' the front. This gives the calculation a run-in period that continues from the end of the
        ''' year. If LoadData fails, lst keeps the empty list created below and an empty array is
        ''' stored.
        ''' </summary>
        Private Sub ImportaShadow(nf As String, Tailored As Boolean)
            On Error Resume Next
            ' The current culture's calendar supplies the week numbers written into the prepended
            ' records.
            Dim Calendario As System.Globalization.Calendar = System.Globalization.DateTimeFormatInfo.CurrentInfo.Calendar
            Dim lst As New List(Of clEN_ISO_DIS_52016_Climate)
            lst = clEN_ISO_DIS_52016_Climate.LoadData(nf)

            ' With fewer records than periodoCalibrazione, no warm-up block is added and the list
            ' is stored as read.
            If (lst.Count >= periodoCalibrazione) Then
                Dim lA As New List(Of clEN_ISO_DIS_52016_Climate)
                ' The anchor is the first record's date. Each prepended record sits one hour
                ' further back in time.
                Dim data As Date = lst(0).Data
                ' Walks backward from the last record. Example with periodoCalibrazione = 2 and N
                ' records: lA(0) is a clone of record N-1 dated first-1h, and lA(1) is a clone of
                ' record N-2 dated first-2h.
                For i As Integer = (lst.Count - 1) To (lst.Count - periodoCalibrazione) Step -1
                    data = data.AddHours(-1)
                    lA.Add(CType(lst(i).Clone, clEN_ISO_DIS_52016_Climate))
                    ' Only the calendar fields of the clone are rewritten. Its climate values stay
                    ' those of the end-of-file hour it was copied from.
                    lA(lA.Count - 1).year = data.Year
                    lA(lA.Count - 1).month = data.Month
                    lA(lA.Count - 1).monthday = data.Day
                    ' Hours are stored as 1 to 24, so a timestamp at 00:00 becomes hour 1 and one
                    ' at 23:00 becomes hour 24.
                    lA(lA.Count - 1).hour = data.Hour + 1
                    ' Week numbers use the rule that week 1 is the first week with at least four
                    ' days, with weeks starting on Monday.
                    lA(lA.Count - 1).week = Calendario.GetWeekOfYear(data, CalendarWeekRule.FirstFourDayWeek, DayOfWeek.Monday)
                    ' .NET numbers Sunday as 0. Remapping it to 7 makes the day field run from
                    ' Monday = 1 to Sunday = 7.
                    If (data.DayOfWeek = DayOfWeek.Sunday) Then
                        lA(lA.Count - 1).day = 7
                    Else
                        lA(lA.Count - 1).day = data.DayOfWeek
                    End If
                Next
                ' Each element is inserted at index 0, which reverses lA. The block therefore ends
                ' up in time order: the oldest hour comes first, and lA(0), one hour before the
                ' original first record, sits directly before it.
                For i As Integer = 0 To lA.Count - 1
                    ' Cloning again keeps the list entries separate from the objects held in lA.
                    lst.Insert(0, CType(lA(i).Clone, clEN_ISO_DIS_52016_Climate))
                Next

            End If

            ' Tailored imports touch only climateTailored. A standard import replaces both climate
            ' and its reference copy climateStandard.
            If (Tailored) Then
                Me.climateTailored = lst.ToArray
            Else
                Me.climate = lst.ToArray
                ' Array.Clone copies the array but not its elements, so climate and
                ' climateStandard point at the same record objects.
                Me.climateStandard = CType(climate.Clone, clEN_ISO_DIS_52016_Climate())
            End If
            ' Runs after either array has been replaced, on both the tailored and the standard
            ' path.
            Me.setupSchedule()
        End Sub

        ''' <summary>
        ''' Makes climateTailored a copy of climate. It does nothing when climate is empty. Unless
        ''' forza is True, an already filled tailored array is kept as it is. This method has no On
        ''' Error Resume Next, so its errors do reach the caller.
        ''' </summary>
        Sub CreaTailored(forza As Boolean)
            If Me.climate Is Nothing OrElse Me.climate.Length = 0 Then Exit Sub
            If Not forza Then If Not Me.climateTailored Is Nothing AndAlso Me.climateTailored.Length > 0 Then Exit Sub
            ReDim Me.climateTailored(0 To Me.climate.Length - 1)
            ' The clone is shallow: both arrays hold the same record objects. Changing a record's
            ' fields through one array shows in the other, but putting a new element into one
            ' array does not.
            Me.climateTailored = CType(climate.Clone, clEN_ISO_DIS_52016_Climate())
        End Sub

        ''' <summary>
        ''' Rebuilds AnnualeClimate as running totals of the five I_sol_ series from climate. The
        ''' sum runs from index periodoCalibrazione up to HoursCount - 1, stepping by
        ''' general.TimeStep. Example: with periodoCalibrazione = 2, HoursCount = 5 and TimeStep =
        ''' 1, records 2, 3 and 4 are summed.
        ''' </summary>
        Sub ValoriAnnuali()
            On Error Resume Next
            ' A new object is created on every call, so the totals start at zero and stay zero
            ' when 14 hours or fewer are available.
            Me.AnnualeClimate = New clEN_ISO_DIS_52016_AnnualiClimate
            Dim cont As Integer = Me.HoursCount()

            'annuale climate
            If (cont >= 14) Then
                ' cat is the last index included. The loop bound is inclusive, so it reaches index
                ' cont - 1.
                Dim cat As Integer = cont - 1
                ' Summing skips the periodoCalibrazione warm-up hours that the import puts in front
                ' and moves by general.TimeStep. Without hours past the warm-up the totals stay 0.
                For ftj As Integer = periodoCalibrazione To cat Step Me.general.TimeStep
                    ' Reads the standard climate array, not climateTailored.
                    With Me.climate(ftj)
                        Me.AnnualeClimate.I_sol_H += .I_sol_H
                        Me.AnnualeClimate.I_sol_E += .I_sol_E
                        Me.AnnualeClimate.I_sol_N += .I_sol_N
                        Me.AnnualeClimate.I_sol_S += .I_sol_S
                        Me.AnnualeClimate.I_sol_W += .I_sol_W
                    End With
                Next
            End If
        End Sub

        ''' <summary>
        ''' Builds one Max/Min/Avg record per calendar day for each series. tetae_air, I_sol_H, vw
        ''' and H come from climate. The rm, a and op temperatures, FiHC_nd, FiHUM_nd, FiDHU_nd and
        ''' xint (taken from xint_local) come from output_t. Four more series come from each probe
        ''' in Sonde. Days are detected by a change of monthday along the hourly index. The first 14
        ''' daily records are then trimmed, and MedieMensili is called on the result.
        ''' </summary>
        Sub MedieGiornaliere()
            On Error Resume Next

            ' Both containers are recreated, so each call discards the previous daily statistics.
            Me.MediaGiornaliera = New clEN_ISO_DIS_52016_Medie
            Me.MediaGiornalieraSonde = New Dictionary(Of Integer, clEN_ISO_DIS_52016_MedieSonde)

            ' cont acts as an end marker. The loop reaches ftj = cont only to close the last day,
            ' and it never accumulates at that index.
            Dim cont As Integer = Me.HoursCount()

            ' Max starts at Double.MinValue and Min at Double.MaxValue, so the first sample
            ' replaces both. A series that gets no samples during a day keeps these values in its
            ' record.
            Dim tetae_air_Max As Double = Double.MinValue
            Dim tetae_air_Min As Double = Double.MaxValue
            Dim tetae_air_Somma As Double
            Dim tetaint_rm_Max As Double = Double.MinValue
            Dim tetaint_rm_Min As Double = Double.MaxValue
            Dim tetaint_rm_Somma As Double
            Dim tetaint_a_Max As Double = Double.MinValue
            Dim tetaint_a_Min As Double = Double.MaxValue
            Dim tetaint_a_Somma As Double
            Dim tetaint_op_Max As Double = Double.MinValue
            Dim tetaint_op_Min As Double = Double.MaxValue
            Dim tetaint_op_Somma As Double
            Dim FiHC_nd_Max As Double = Double.MinValue
            Dim FiHC_nd_Min As Double = Double.MaxValue
            Dim FiHC_nd_Somma As Double
            Dim H_Max As Double = Double.MinValue
            Dim H_Min As Double = Double.MaxValue
            Dim H_Somma As Double
            Dim FiHUM_nd_Max As Double = Double.MinValue
            Dim FiHUM_nd_Min As Double = Double.MaxValue
            Dim FiHUM_nd_Somma As Double
            Dim FiDHU_nd_Max As Double = Double.MinValue
            Dim FiDHU_nd_Min As Double = Double.MaxValue
            Dim FiDHU_nd_Somma As Double
            Dim I_sol_H_Max As Double = Double.MinValue
            Dim I_sol_H_Min As Double = Double.MaxValue
            Dim I_sol_H_Somma As Double
            Dim vw_Max As Double = Double.MinValue
            Dim vw_Min As Double = Double.MaxValue
            Dim vw_Somma As Double
            Dim xint_Max As Double = Double.MinValue
            Dim xint_Min As Double = Double.MaxValue
            Dim xint_Somma As Double

            'Sonde
            Dim SonIsoleliMax As New Dictionary(Of Integer, Double)
            ' Per-probe accumulators keyed like Sonde. An entry is added on the probe's first
            ' sample in the accumulation block below and reset to the starting values after each
            ' daily flush.
            Dim SonIsoleliMin As New Dictionary(Of Integer, Double)
            Dim SonIsoleliSomma As New Dictionary(Of Integer, Double)
            Dim SonTeta_nodoEstMax As New Dictionary(Of Integer, Double)
            Dim SonTeta_nodoEstMin As New Dictionary(Of Integer, Double)
            Dim SonTeta_nodoEstSomma As New Dictionary(Of Integer, Double)
            Dim SonT_int_r_mnMax As New Dictionary(Of Integer, Double)
            Dim SonT_int_r_mnMin As New Dictionary(Of Integer, Double)
            Dim SonT_int_r_mnSomma As New Dictionary(Of Integer, Double)
            Dim SonFi_sol_ziMax As New Dictionary(Of Integer, Double)
            Dim SonFi_sol_ziMin As New Dictionary(Of Integer, Double)
            Dim SonFi_sol_ziSomma As New Dictionary(Of Integer, Double)

            Dim ds As clEN_ISO_DIS_52016_Media

            ' The current day starts as the first record's date, so the first pass sees no change
            ' and does not flush an empty day.
            Dim giornoMese As Integer = Me.climate(0).monthday
            Dim meseMese As Integer = Me.climate(0).month
            Dim annoMese As Integer = Me.climate(0).year
            ' Checked once; the probe blocks run only when Sonde has at least one entry.
            Dim ContaSonde As Boolean = Me.Sonde.Count > 0
            ' The same ftj indexes climate, output_t and each probe's GetPasso, so these sources
            ' are read in step with each other.
            For ftj As Integer = 0 To cont Step Me.general.TimeStep
                ' A day is closed either at the end marker or when the sample's monthday differs
                ' from the current day. Example: the first hour of the 2nd closes the 1st, and
                ' that hour then becomes the first sample of the 2nd.
                If (ftj = cont OrElse giornoMese <> Me.climate(ftj).monthday) Then
                    ds = New clEN_ISO_DIS_52016_Media
                    ds.Anno = annoMese
                    ds.Mese = meseMese
                    ds.Giorno = giornoMese
                    ds.Max = tetae_air_Max
                    ds.Min = tetae_air_Min
                    ' The divisor is always 24, whatever the number of samples. A day of 24 hourly
                    ' values summing to 240 gives Avg 10, while with TimeStep 2 only 12 samples
                    ' are summed and the sum is still divided by 24.
                    ds.Avg = tetae_air_Somma / 24
                    Me.MediaGiornaliera.tetae_air.Add(ds)
                    ' Resetting right after each record keeps one day's samples out of the next
                    ' day.
                    tetae_air_Max = Double.MinValue
                    tetae_air_Min = Double.MaxValue
                    tetae_air_Somma = 0

                    ds = New clEN_ISO_DIS_52016_Media
                    ds.Anno = annoMese
                    ds.Mese = meseMese
                    ds.Giorno = giornoMese
                    ds.Max = tetaint_rm_Max
                    ds.Min = tetaint_rm_Min
                    ds.Avg = tetaint_rm_Somma / 24
                    Me.MediaGiornaliera.tetaint_rm.Add(ds)
                    tetaint_rm_Max = Double.MinValue
                    tetaint_rm_Min = Double.MaxValue
                    tetaint_rm_Somma = 0

                    ds = New clEN_ISO_DIS_52016_Media
                    ds.Anno = annoMese
                    ds.Mese = meseMese
                    ds.Giorno = giornoMese
                    ds.Max = tetaint_a_Max
                    ds.Min = tetaint_a_Min
                    ds.Avg = tetaint_a_Somma / 24
                    Me.MediaGiornaliera.tetaint_a.Add(ds)
                    tetaint_a_Max = Double.MinValue
                    tetaint_a_Min = Double.MaxValue
                    tetaint_a_Somma = 0

                    ds = New clEN_ISO_DIS_52016_Media
                    ds.Anno = annoMese
                    ds.Mese = meseMese
                    ds.Giorno = giornoMese
                    ds.Max = tetaint_op_Max
                    ds.Min = tetaint_op_Min
                    ds.Avg = tetaint_op_Somma / 24
                    Me.MediaGiornaliera.tetaint_op.Add(ds)
                    tetaint_op_Max = Double.MinValue
                    tetaint_op_Min = Double.MaxValue
                    tetaint_op_Somma = 0

                    ds = New clEN_ISO_DIS_52016_Media
                    ds.Anno = annoMese
                    ds.Mese = meseMese
                    ds.Giorno = giornoMese
                    ds.Max = FiHC_nd_Max
                    ds.Min = FiHC_nd_Min
                    ds.Avg = FiHC_nd_Somma / 24
                    Me.MediaGiornaliera.FiHC_nd.Add(ds)
                    FiHC_nd_Max = Double.MinValue
                    FiHC_nd_Min = Double.MaxValue
                    FiHC_nd_Somma = 0

                    ds = New clEN_ISO_DIS_52016_Media
                    ds.Anno = annoMese
                    ds.Mese = meseMese
                    ds.Giorno = giornoMese
                    ds.Max = H_Max
                    ds.Min = H_Min
                    ds.Avg = H_Somma / 24
                    Me.MediaGiornaliera.H.Add(ds)
                    H_Max = Double.MinValue
                    H_Min = Double.MaxValue
                    H_Somma = 0

                    ds = New clEN_ISO_DIS_52016_Media
                    ds.Anno = annoMese
                    ds.Mese = meseMese
                    ds.Giorno = giornoMese
                    ds.Max = FiHUM_nd_Max
                    ds.Min = FiHUM_nd_Min
                    ds.Avg = FiHUM_nd_Somma / 24
                    Me.MediaGiornaliera.FiHUM_nd.Add(ds)
                    FiHUM_nd_Max = Double.MinValue
                    FiHUM_nd_Min = Double.MaxValue
                    FiHUM_nd_Somma = 0
                    ds = New clEN_ISO_DIS_52016_Media
                    ds.Anno = annoMese
                    ds.Mese = meseMese
                    ds.Giorno = giornoMese
                    ds.Max = FiDHU_nd_Max
                    ds.Min = FiDHU_nd_Min
                    ds.Avg = FiDHU_nd_Somma / 24
                    Me.MediaGiornaliera.FiDHU_nd.Add(ds)
                    FiDHU_nd_Max = Double.MinValue
                    FiDHU_nd_Min = Double.MaxValue
                    FiDHU_nd_Somma = 0

                    ds = New clEN_ISO_DIS_52016_Media
                    ds.Anno = annoMese
                    ds.Mese = meseMese
                    ds.Giorno = giornoMese
                    ds.Max = I_sol_H_Max
                    ds.Min = I_sol_H_Min
                    ds.Avg = I_sol_H_Somma / 24
                    Me.MediaGiornaliera.I_sol_H.Add(ds)
                    I_sol_H_Max = Double.MinValue
                    I_sol_H_Min = Double.MaxValue
                    I_sol_H_Somma = 0

                    ds = New clEN_ISO_DIS_52016_Media
                    ds.Anno = annoMese
                    ds.Mese = meseMese
                    ds.Giorno = giornoMese
                    ds.Max = vw_Max
                    ds.Min = vw_Min
                    ds.Avg = vw_Somma / 24
                    Me.MediaGiornaliera.vw.Add(ds)
                    vw_Max = Double.MinValue
                    vw_Min = Double.MaxValue
                    vw_Somma = 0
                    ds = New clEN_ISO_DIS_52016_Media
                    ds.Anno = annoMese
                    ds.Mese = meseMese
                    ds.Giorno = giornoMese
                    ds.Max = xint_Max
                    ds.Min = xint_Min
                    ds.Avg = xint_Somma / 24
                    Me.MediaGiornaliera.xint.Add(ds)
                    xint_Max = Double.MinValue
                    xint_Min = Double.MaxValue
                    xint_Somma = 0

                    ' Probe records are closed on the same day boundary as the main series, with
                    ' one set of four records per Sonde key.
                    If (ContaSonde) Then
                        For Each key In Me.Sonde.Keys
                            ds = New clEN_ISO_DIS_52016_Media
                            ds.Anno = annoMese
                            ds.Mese = meseMese
                            ds.Giorno = giornoMese
                            ' The key already exists here because the accumulation block below
                            ' adds it on the probe's first sample, which comes before any flush.
                            ds.Max = SonIsoleliMax(key)
                            ds.Min = SonIsoleliMin(key)
                            ds.Avg = SonIsoleliSomma(key) / 24
                            ' The per-probe container is created the first time a key is flushed.
                            If (Not Me.MediaGiornalieraSonde.ContainsKey(key)) Then
                                Me.MediaGiornalieraSonde.Add(key, New clEN_ISO_DIS_52016_MedieSonde)
                            End If
                            Me.MediaGiornalieraSonde(key).IsoleliTot.Add(ds)
                            SonIsoleliMax(key) = Double.MinValue
                            SonIsoleliMin(key) = Double.MaxValue
                            SonIsoleliSomma(key) = 0

                            ds = New clEN_ISO_DIS_52016_Media
                            ds.Anno = annoMese
                            ds.Mese = meseMese
                            ds.Giorno = giornoMese
                            ds.Max = SonTeta_nodoEstMax(key)
                            ds.Min = SonTeta_nodoEstMin(key)
                            ds.Avg = SonTeta_nodoEstSomma(key) / 24
                            If (Not Me.MediaGiornalieraSonde.ContainsKey(key)) Then
                                Me.MediaGiornalieraSonde.Add(key, New clEN_ISO_DIS_52016_MedieSonde)
                            End If
                            Me.MediaGiornalieraSonde(key).Teta_nodoEst.Add(ds)
                            SonTeta_nodoEstMax(key) = Double.MinValue
                            SonTeta_nodoEstMin(key) = Double.MaxValue
                            SonTeta_nodoEstSomma(key) = 0

                            ds = New clEN_ISO_DIS_52016_Media
                            ds.Anno = annoMese
                            ds.Mese = meseMese
                            ds.Giorno = giornoMese
                            ds.Max = SonT_int_r_mnMax(key)
                            ds.Min = SonT_int_r_mnMin(key)
                            ds.Avg = SonT_int_r_mnSomma(key) / 24
                            If (Not Me.MediaGiornalieraSonde.ContainsKey(key)) Then
                                Me.MediaGiornalieraSonde.Add(key, New clEN_ISO_DIS_52016_MedieSonde)
                            End If
                            Me.MediaGiornalieraSonde(key).T_int_r_mn.Add(ds)
                            SonT_int_r_mnMax(key) = Double.MinValue
                            SonT_int_r_mnMin(key) = Double.MaxValue
                            SonT_int_r_mnSomma(key) = 0

                            ds = New clEN_ISO_DIS_52016_Media
                            ds.Anno = annoMese
                            ds.Mese = meseMese
                            ds.Giorno = giornoMese
                            ds.Max = SonFi_sol_ziMax(key)
                            ds.Min = SonFi_sol_ziMin(key)
                            ds.Avg = SonFi_sol_ziSomma(key) / 24
                            If (Not Me.MediaGiornalieraSonde.ContainsKey(key)) Then
                                Me.MediaGiornalieraSonde.Add(key, New clEN_ISO_DIS_52016_MedieSonde)
                            End If
                            Me.MediaGiornalieraSonde(key).Fi_sol_zi.Add(ds)
                            SonFi_sol_ziMax(key) = Double.MinValue
                            SonFi_sol_ziMin(key) = Double.MaxValue
                            SonFi_sol_ziSomma(key) = 0
                        Next
                    End If
                    ' At the end marker the loop exits before climate(cont) would be read.
                    If (ftj = cont) Then Exit For
                    ' The new day's date comes from the sample that caused the flush. That sample
                    ' is then accumulated below as the first of the new day.
                    giornoMese = Me.climate(ftj).monthday
                    meseMese = Me.climate(ftj).month
                    annoMese = Me.climate(ftj).year
                End If
                ' Climate inputs are accumulated on every step, whether or not output_t exists.
                With Me.climate(ftj)
                    tetae_air_Max = Math.Max(tetae_air_Max, .tetae_air)
                    tetae_air_Min = Math.Min(tetae_air_Min, .tetae_air)
                    tetae_air_Somma += .tetae_air

                    I_sol_H_Max = Math.Max(I_sol_H_Max, .I_sol_H)
                    I_sol_H_Min = Math.Min(I_sol_H_Min, .I_sol_H)
                    I_sol_H_Somma += .I_sol_H

                    vw_Max = Math.Max(vw_Max, .vw)
                    vw_Min = Math.Min(vw_Min, .vw)
                    vw_Somma += .vw

                    H_Max = Math.Max(H_Max, .H)
                    H_Min = Math.Min(H_Min, .H)
                    H_Somma += .H

                End With
                ' When output_t is Nothing, these accumulators never change. Their daily records
                ' then carry Max = Double.MinValue, Min = Double.MaxValue and Avg = 0.
                If (Not Me.output_t Is Nothing) Then
                    ' output_t is read at the same index as climate, so the two arrays are treated
                    ' as aligned hour by hour.
                    With Me.output_t(ftj)
                        tetaint_rm_Max = Math.Max(tetaint_rm_Max, .tetaint_rm)
                        tetaint_rm_Min = Math.Min(tetaint_rm_Min, .tetaint_rm)
                        tetaint_rm_Somma += .tetaint_rm

                        tetaint_a_Max = Math.Max(tetaint_a_Max, .tetaint_a)
                        tetaint_a_Min = Math.Min(tetaint_a_Min, .tetaint_a)
                        tetaint_a_Somma += .tetaint_a

                        tetaint_op_Max = Math.Max(tetaint_op_Max, .tetaint_op)
                        tetaint_op_Min = Math.Min(tetaint_op_Min, .tetaint_op)
                        tetaint_op_Somma += .tetaint_op

                        FiHC_nd_Max = Math.Max(FiHC_nd_Max, .FiHC_nd)
                        FiHC_nd_Min = Math.Min(FiHC_nd_Min, .FiHC_nd)
                        FiHC_nd_Somma += .FiHC_nd

                        FiHUM_nd_Max = Math.Max(FiHUM_nd_Max, .FiHUM_nd)
                        FiHUM_nd_Min = Math.Min(FiHUM_nd_Min, .FiHUM_nd)
                        FiHUM_nd_Somma += .FiHUM_nd

                        FiDHU_nd_Max = Math.Max(FiDHU_nd_Max, .FiDHU_nd)
                        FiDHU_nd_Min = Math.Min(FiDHU_nd_Min, .FiDHU_nd)
                        FiDHU_nd_Somma += .FiDHU_nd

                        ' The xint statistics are fed from the xint_local field of each output
                        ' step.
                        xint_Max = Math.Max(xint_Max, .xint_local)
                        xint_Min = Math.Min(xint_Min, .xint_local)
                        xint_Somma += .xint_local
                    End With
                End If

                If (ContaSonde) Then
                    For Each key As Integer In Me.Sonde.Keys
                        ' GetPasso(ftj) gives the probe's values for this step. Its four fields
                        ' feed the per-key accumulators.
                        Dim sonInterpolatoPasso As clEN_ISO_DIS_52016_Probe = Me.Sonde(key).GetPasso(ftj)
                        ' Each missing dictionary entry is added with its starting value before it
                        ' is first used, so Max, Min and Sum are always present together.
                        If (Not SonIsoleliMax.ContainsKey(key)) Then
                            SonIsoleliMax.Add(key, Double.MinValue)
                        End If
                        If (Not SonIsoleliMin.ContainsKey(key)) Then
                            SonIsoleliMin.Add(key, Double.MaxValue)
                        End If
                        If (Not SonIsoleliSomma.ContainsKey(key)) Then
                            SonIsoleliSomma.Add(key, 0)
                        End If
                        SonIsoleliMax(key) = Math.Max(SonIsoleliMax(key), sonInterpolatoPasso.IsoleliTot)
                        SonIsoleliMin(key) = Math.Min(SonIsoleliMin(key), sonInterpolatoPasso.IsoleliTot)
                        SonIsoleliSomma(key) += sonInterpolatoPasso.IsoleliTot
                        If (Not SonTeta_nodoEstMax.ContainsKey(key)) Then
                            SonTeta_nodoEstMax.Add(key, Double.MinValue)
                        End If
                        If (Not SonTeta_nodoEstMin.ContainsKey(key)) Then
                            SonTeta_nodoEstMin.Add(key, Double.MaxValue)
                        End If
                        If (Not SonTeta_nodoEstSomma.ContainsKey(key)) Then
                            SonTeta_nodoEstSomma.Add(key, 0)
                        End If
                        SonTeta_nodoEstMax(key) = Math.Max(SonTeta_nodoEstMax(key), sonInterpolatoPasso.Teta_nodoEst)
                        SonTeta_nodoEstMin(key) = Math.Min(SonTeta_nodoEstMin(key), sonInterpolatoPasso.Teta_nodoEst)
                        SonTeta_nodoEstSomma(key) += sonInterpolatoPasso.Teta_nodoEst
                        If (Not SonT_int_r_mnMax.ContainsKey(key)) Then
                            SonT_int_r_mnMax.Add(key, Double.MinValue)
                        End If
                        If (Not SonT_int_r_mnMin.ContainsKey(key)) Then
                            SonT_int_r_mnMin.Add(key, Double.MaxValue)
                        End If
                        If (Not SonT_int_r_mnSomma.ContainsKey(key)) Then
                            SonT_int_r_mnSomma.Add(key, 0)
                        End If
                        SonT_int_r_mnMax(key) = Math.Max(SonT_int_r_mnMax(key), sonInterpolatoPasso.T_int_r_mn)
                        SonT_int_r_mnMin(key) = Math.Min(SonT_int_r_mnMin(key), sonInterpolatoPasso.T_int_r_mn)
                        SonT_int_r_mnSomma(key) += sonInterpolatoPasso.T_int_r_mn
                        If (Not SonFi_sol_ziMax.ContainsKey(key)) Then
                            SonFi_sol_ziMax.Add(key, Double.MinValue)
                        End If
                        If (Not SonFi_sol_ziMin.ContainsKey(key)) Then
                            SonFi_sol_ziMin.Add(key, Double.MaxValue)
                        End If
                        If (Not SonFi_sol_ziSomma.ContainsKey(key)) Then
                            SonFi_sol_ziSomma.Add(key, 0)
                        End If
                        SonFi_sol_ziMax(key) = Math.Max(SonFi_sol_ziMax(key), sonInterpolatoPasso.Fi_sol_zi)
                        SonFi_sol_ziMin(key) = Math.Min(SonFi_sol_ziMin(key), sonInterpolatoPasso.Fi_sol_zi)
                        SonFi_sol_ziSomma(key) += sonInterpolatoPasso.Fi_sol_zi
                    Next
                End If
            Next

            ' Only when there are more than 14 days are the first 14 daily records removed from
            ' the series listed here, so the daily statistics start 14 days into the data. With 14
            ' days or fewer, nothing is trimmed.
            If (Me.MediaGiornaliera.Count > 14) Then
                Me.MediaGiornaliera.tetae_air.RemoveRange(0, 14)
                Me.MediaGiornaliera.tetaint_rm.RemoveRange(0, 14)
                Me.MediaGiornaliera.tetaint_a.RemoveRange(0, 14)
                Me.MediaGiornaliera.tetaint_op.RemoveRange(0, 14)
                Me.MediaGiornaliera.FiHC_nd.RemoveRange(0, 14)
                Me.MediaGiornaliera.FiHUM_nd.RemoveRange(0, 14)
                Me.MediaGiornaliera.FiDHU_nd.RemoveRange(0, 14)
                Me.MediaGiornaliera.I_sol_H.RemoveRange(0, 14)
                Me.MediaGiornaliera.vw.RemoveRange(0, 14)
                Me.MediaGiornaliera.xint.RemoveRange(0, 14)
                ' Each probe's four series are trimmed by the same 14 days.
                For Each vl As KeyValuePair(Of Integer, clEN_ISO_DIS_52016_MedieSonde) In Me.MediaGiornalieraSonde
                    vl.Value.IsoleliTot.RemoveRange(0, 14)
                    vl.Value.Teta_nodoEst.RemoveRange(0, 14)
                    vl.Value.T_int_r_mn.RemoveRange(0, 14)
                    vl.Value.Fi_sol_zi.RemoveRange(0, 14)
                Next
            End If
            ' Monthly figures are rebuilt from the trimmed daily records, so they are refreshed on
            ' every daily rebuild.
            MedieMensili()
        End Sub

        'Medie per costruzione statistica
        Sub MedieMensili()

            ' Groups consecutive daily records into months. Each monthly Max is the highest daily
            ' Max, each Min is the lowest daily Min, and each Avg is the mean of the daily Avg
            ' values. The daily records must be in time order, because a month is closed as soon
            ' as the Mese value changes.
            On Error Resume Next
            ' Recreated first, so with no daily records the method leaves an empty MediaMensile.
            Me.MediaMensile = New clEN_ISO_DIS_52016_Medie
            If (Me.MediaGiornaliera.Count = 0) Then Exit Sub

            Dim tetae_air_Max As Double = Double.MinValue
            Dim tetae_air_Min As Double = Double.MaxValue
            Dim tetae_air_Somma As Double
            Dim tetaint_rm_Max As Double = Double.MinValue
            Dim tetaint_rm_Min As Double = Double.MaxValue
            Dim tetaint_rm_Somma As Double
            Dim tetaint_a_Max As Double = Double.MinValue
            Dim tetaint_a_Min As Double = Double.MaxValue
            Dim tetaint_a_Somma As Double
            Dim tetaint_op_Max As Double = Double.MinValue
            Dim tetaint_op_Min As Double = Double.MaxValue
            Dim tetaint_op_Somma As Double
            Dim FiHC_nd_Max As Double = Double.MinValue
            Dim FiHC_nd_Min As Double = Double.MaxValue
            Dim FiHC_nd_Somma As Double
            Dim H_Max As Double = Double.MinValue
            Dim H_Min As Double = Double.MaxValue
            Dim H_Somma As Double
            Dim FiHUM_nd_Max As Double = Double.MinValue
            Dim FiHUM_nd_Min As Double = Double.MaxValue
            Dim FiHUM_nd_Somma As Double
            Dim FiDHU_nd_Max As Double = Double.MinValue
            Dim FiDHU_nd_Min As Double = Double.MaxValue
            Dim FiDHU_nd_Somma As Double
            Dim I_sol_H_Max As Double = Double.MinValue
            Dim I_sol_H_Min As Double = Double.MaxValue
            Dim I_sol_H_Somma As Double
            Dim vw_Max As Double = Double.MinValue
            Dim vw_Min As Double = Double.MaxValue
            Dim vw_Somma As Double
            Dim xint_Max As Double = Double.MinValue
            Dim xint_Min As Double = Double.MaxValue
            Dim xint_Somma As Double

            Dim ds As clEN_ISO_DIS_52016_Media
            ' Counts the days accumulated in the current month. It starts at the Integer default
            ' of 0, goes up once per day below and is reset after each flush.
            Dim Cont As Integer
            ' The month key is taken from tetae_air, and every other series is read at the same
            ' index. The series are therefore expected to line up day by day.
            Dim meseMese As Integer = Me.MediaGiornaliera.tetae_air(0).Mese
            Dim annoMese As Integer = Me.MediaGiornaliera.tetae_air(0).Anno
            Dim countGiorni As Integer = Me.MediaGiornaliera.Count
            ' The loop is inclusive up to countGiorni. The last pass is only an end marker that
            ' closes the final month.
            For ftj As Integer = 0 To countGiorni
                ' Only Mese is compared. Example: for days 30 Jan, 31 Jan and 1 Feb, January is
                ' closed when the index of 1 Feb is reached.
                If (ftj = Me.MediaGiornaliera.Count OrElse meseMese <> Me.MediaGiornaliera.tetae_air(ftj).Mese) Then
                    ' Monthly records set Anno and Mese but leave Giorno unset.
                    ds = New clEN_ISO_DIS_52016_Media
                    ds.Anno = annoMese
                    ds.Mese = meseMese
                    ds.Max = tetae_air_Max
                    ds.Min = tetae_air_Min
                    ' The mean of the daily averages: three days with Avg 10, 12 and 14 give 36 /
                    ' 3 = 12. The divisor is the number of days actually present in the month, not
                    ' a fixed count.
                    ds.Avg = tetae_air_Somma / Cont
                    Me.MediaMensile.tetae_air.Add(ds)
                    tetae_air_Max = Double.MinValue
                    tetae_air_Min = Double.MaxValue
                    tetae_air_Somma = 0

                    ds = New clEN_ISO_DIS_52016_Media
                    ds.Anno = annoMese
                    ds.Mese = meseMese
                    ds.Max = tetaint_rm_Max
                    ds.Min = tetaint_rm_Min
                    ds.Avg = tetaint_rm_Somma / Cont
                    Me.MediaMensile.tetaint_rm.Add(ds)
                    tetaint_rm_Max = Double.MinValue
                    tetaint_rm_Min = Double.MaxValue
                    tetaint_rm_Somma = 0

                    ds = New clEN_ISO_DIS_52016_Media
                    ds.Anno = annoMese
                    ds.Mese = meseMese
                    ds.Max = tetaint_a_Max
                    ds.Min = tetaint_a_Min
                    ds.Avg = tetaint_a_Somma / Cont
                    Me.MediaMensile.tetaint_a.Add(ds)
                    tetaint_a_Max = Double.MinValue
                    tetaint_a_Min = Double.MaxValue
                    tetaint_a_Somma = 0

                    ds = New clEN_ISO_DIS_52016_Media
                    ds.Anno = annoMese
                    ds.Mese = meseMese
                    ds.Max = tetaint_op_Max
                    ds.Min = tetaint_op_Min
                    ds.Avg = tetaint_op_Somma / Cont
                    Me.MediaMensile.tetaint_op.Add(ds)
                    tetaint_op_Max = Double.MinValue
                    tetaint_op_Min = Double.MaxValue
                    tetaint_op_Somma = 0

                    ds = New clEN_ISO_DIS_52016_Media
                    ds.Anno = annoMese
                    ds.Mese = meseMese
                    ds.Max = FiHC_nd_Max
                    ds.Min = FiHC_nd_Min
                    ds.Avg = FiHC_nd_Somma / Cont
                    Me.MediaMensile.FiHC_nd.Add(ds)
                    FiHC_nd_Max = Double.MinValue
                    FiHC_nd_Min = Double.MaxValue
                    FiHC_nd_Somma = 0

                    ds = New clEN_ISO_DIS_52016_Media
                    ds.Anno = annoMese
                    ds.Mese = meseMese
                    ds.Max = H_Max
                    ds.Min = H_Min
                    ds.Avg = H_Somma / Cont
                    Me.MediaMensile.H.Add(ds)
                    H_Max = Double.MinValue
                    H_Min = Double.MaxValue
                    H_Somma = 0

                    ds = New clEN_ISO_DIS_52016_Media
                    ds.Anno = annoMese
                    ds.Mese = meseMese
                    ds.Max = FiHUM_nd_Max
                    ds.Min = FiHUM_nd_Min
                    ds.Avg = FiHUM_nd_Somma / Cont
                    Me.MediaMensile.FiHUM_nd.Add(ds)
                    FiHUM_nd_Max = Double.MinValue
                    FiHUM_nd_Min = Double.MaxValue
                    FiHUM_nd_Somma = 0

                    ds = New clEN_ISO_DIS_52016_Media
                    ds.Anno = annoMese
                    ds.Mese = meseMese
                    ds.Max = FiDHU_nd_Max
                    ds.Min = FiDHU_nd_Min
                    ds.Avg = FiDHU_nd_Somma / Cont
                    Me.MediaMensile.FiDHU_nd.Add(ds)
                    FiDHU_nd_Max = Double.MinValue
                    FiDHU_nd_Min = Double.MaxValue
                    FiDHU_nd_Somma = 0

                    ds = New clEN_ISO_DIS_52016_Media
                    ds.Anno = annoMese
                    ds.Mese = meseMese
                    ds.Max = I_sol_H_Max
                    ds.Min = I_sol_H_Min
                    ds.Avg = I_sol_H_Somma / Cont
                    Me.MediaMensile.I_sol_H.Add(ds)
                    I_sol_H_Max = Double.MinValue
                    I_sol_H_Min = Double.MaxValue
                    I_sol_H_Somma = 0

                    ds = New clEN_ISO_DIS_52016_Media
                    ds.Anno = annoMese
                    ds.Mese = meseMese
                    ds.Max = vw_Max
                    ds.Min = vw_Min
                    ds.Avg = vw_Somma / Cont
                    Me.MediaMensile.vw.Add(ds)
                    vw_Max = Double.MinValue
                    vw_Min = Double.MaxValue
                    vw_Somma = 0

                    ds = New clEN_ISO_DIS_52016_Media
                    ds.Anno = annoMese
                    ds.Mese = meseMese
                    ds.Max = xint_Max
                    ds.Min = xint_Min
                    ds.Avg = xint_Somma / Cont
                    Me.MediaMensile.xint.Add(ds)
                    xint_Max = Double.MinValue
                    xint_Min = Double.MaxValue
                    xint_Somma = 0

                    ' The end marker exits before tetae_air(countGiorni), which is past the last
                    ' element, would be read.
                    If (ftj = Me.MediaGiornaliera.Count) Then Exit For
                    ' After the reset, the day that caused the flush is counted below as the first
                    ' day of the new month.
                    Cont = 0
                    meseMese = Me.MediaGiornaliera.tetae_air(ftj).Mese
                    annoMese = Me.MediaGiornaliera.tetae_air(ftj).Anno
                End If

                ' Daily extremes combine into monthly ones, and daily averages are summed for the
                ' division by Cont.
                With Me.MediaGiornaliera.tetae_air(ftj)
                    tetae_air_Max = Math.Max(tetae_air_Max, .Max)
                    tetae_air_Min = Math.Min(tetae_air_Min, .Min)
                    tetae_air_Somma += .Avg
                End With
                With Me.MediaGiornaliera.I_sol_H(ftj)
                    I_sol_H_Max = Math.Max(I_sol_H_Max, .Max)
                    I_sol_H_Min = Math.Min(I_sol_H_Min, .Min)
                    I_sol_H_Somma += .Avg
                End With
                With Me.MediaGiornaliera.vw(ftj)
                    vw_Max = Math.Max(vw_Max, .Max)
                    vw_Min = Math.Min(vw_Min, .Min)
                    vw_Somma += .Avg
                End With
                With Me.MediaGiornaliera.H(ftj)
                    H_Max = Math.Max(H_Max, .Max)
                    H_Min = Math.Min(H_Min, .Min)
                    H_Somma += .Avg
                End With

                With Me.MediaGiornaliera.tetaint_rm(ftj)
                    tetaint_rm_Max = Math.Max(tetaint_rm_Max, .Max)
                    tetaint_rm_Min = Math.Min(tetaint_rm_Min, .Min)
                    tetaint_rm_Somma += .Avg
                End With
                With Me.MediaGiornaliera.tetaint_a(ftj)
                    tetaint_a_Max = Math.Max(tetaint_a_Max, .Max)
                    tetaint_a_Min = Math.Min(tetaint_a_Min, .Min)
                    tetaint_a_Somma += .Avg
                End With
                With Me.MediaGiornaliera.tetaint_op(ftj)
                    tetaint_op_Max = Math.Max(tetaint_op_Max, .Max)
                    tetaint_op_Min = Math.Min(tetaint_op_Min, .Min)
                    tetaint_op_Somma += .Avg
                End With
                With Me.MediaGiornaliera.FiHC_nd(ftj)
                    FiHC_nd_Max = Math.Max(FiHC_nd_Max, .Max)
                    FiHC_nd_Min = Math.Min(FiHC_nd_Min, .Min)
                    FiHC_nd_Somma += .Avg
                End With
                With Me.MediaGiornaliera.FiHUM_nd(ftj)
                    FiHUM_nd_Max = Math.Max(FiHUM_nd_Max, .Max)
                    FiHUM_nd_Min = Math.Min(FiHUM_nd_Min, .Min)
                    FiHUM_nd_Somma += .Avg
                End With
                With Me.MediaGiornaliera.FiDHU_nd(ftj)
                    FiDHU_nd_Max = Math.Max(FiDHU_nd_Max, .Max)
                    FiDHU_nd_Min = Math.Min(FiDHU_nd_Min, .Min)
                    FiDHU_nd_Somma += .Avg
                End With
                With Me.MediaGiornaliera.xint(ftj)
                    xint_Max = Math.Max(xint_Max, .Max)
                    xint_Min = Math.Min(xint_Min, .Min)
                    xint_Somma += .Avg
                End With
                ' Incremented only after a day has been added, so Cont always equals the number of
                ' days summed into the current month.
                Cont += 1
            Next

        End Sub

    End Class
End Namespace

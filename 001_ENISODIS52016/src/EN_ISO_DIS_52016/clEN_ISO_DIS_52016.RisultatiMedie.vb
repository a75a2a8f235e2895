' Persists the engine instance to XML files in the shared temp folder and builds period statistics
' from its time-step series. Zone results and per-step snapshots go through Salva and Carica, and
' a snapshot is found again only when the same guid, step counts and thread number are passed.
' ValoriAnnuali sums the solar series into AnnualeClimate. MedieGiornaliere walks the climate,
' output_t and Sonde series and fills daily max/min/average lists. It then calls MedieMensili,
' which rolls those daily entries up into months, so the daily lists must be complete before the
' monthly pass runs.
Imports System.Xml.Serialization

Namespace EN_ISO_DIS_52016

    Partial Public Class clEN_ISO_DIS_52016
        Implements ICloneable, IXmlSerializable

        ''' <summary>
        ''' Picks a zone-specific file name in ClGlobal.folderTemp and writes the instance there
        ''' through Salva, overwriting whatever Salva does with an existing file of that name.
        ''' </summary>
        Public Sub SalvaRisultatiZona()

            Dim filepath As String
            ' With an empty LastGUIDLocale the name carries only GUIDZona. Otherwise
            ' LastGUIDLocale is appended, so results of the same zone for different locals get
            ' separate files.
            If LastGUIDLocale = "" Then
                filepath = IO.Path.Combine(ClGlobal.folderTemp, $"MotoreOrario_ZR_{GUIDZona}.xml")
            Else
                filepath = IO.Path.Combine(ClGlobal.folderTemp, $"MotoreOrario_ZR_{GUIDZona}_{LastGUIDLocale}.xml")
            End If
            Salva(filepath)
        End Sub

        ''' <summary>
        ''' Writes a snapshot whose file name encodes guidistanza, maxStep, stepAttuale and
        ''' numthread. caricaSnapshotIstanzaPerCalcoloImpianto rebuilds the same name, so both calls
        ''' need identical arguments for the load to find the file.
        ''' </summary>
        Public Sub snapshotIstanzaPerCalcoloImpianto(guidistanza As String, numthread As Byte, maxStep As Integer, stepAttuale As Integer)
            Dim filepath As String
            ' The part order guid, maxStep, stepAttuale, numthread must match the one in
            ' caricaSnapshotIstanzaPerCalcoloImpianto, since a swap produces a different name.
            filepath = IO.Path.Combine(ClGlobal.folderTemp, $"snap_ZR_{guidistanza}_{maxStep}_{stepAttuale}_{numthread}.xml")
            Salva(filepath)
        End Sub
        ''' <summary>
        ''' Loads a snapshot written by snapshotIstanzaPerCalcoloImpianto and can delete its file
        ''' afterwards. istanzaMotore is passed on to Carica, and Nothing is passed when it is
        ''' omitted.
        ''' </summary>
        Public Sub caricaSnapshotIstanzaPerCalcoloImpianto(guidistanza As String, numthread As Byte, maxStep As Integer, stepAttuale As Integer, elimina As Boolean, Optional istanzaMotore As clEN_ISO_DIS_52016 = Nothing)
            Dim filepath As String
            filepath = IO.Path.Combine(ClGlobal.folderTemp, $"snap_ZR_{guidistanza}_{maxStep}_{stepAttuale}_{numthread}.xml")
            ' Both branches call Carica with the same path; only the second argument differs,
            ' Nothing or the given instance.
            If IsNothing(istanzaMotore) Then
                Carica(filepath, Nothing)
            Else
                Carica(filepath, istanzaMotore)
            End If
            ' The file is deleted only after Carica has returned, so the snapshot is used once and
            ' does not pile up in the temp folder.
            If elimina Then
                IO.File.Delete(filepath)
            End If
        End Sub

#Region "Medie Giornaliere"
        ''' <summary>
        ''' Sums the five solar series I_sol_H, I_sol_E, I_sol_N, I_sol_S and I_sol_W over the run
        ''' into a freshly created AnnualeClimate. The results are totals, not averages.
        ''' </summary>
        Public Sub ValoriAnnuali()
            ' With On Error Resume Next, a failing statement is skipped and execution moves to the
            ' next one. A failure partway through therefore leaves AnnualeClimate partly summed
            ' instead of raising an error.
            On Error Resume Next
            AnnualeClimate = New clEN_ISO_DIS_52016_AnnualiClimate
            Dim ntimes As Integer = HoursCount()
            ' With fewer than 14 samples, AnnualeClimate stays as freshly created. Summation
            ' skips the periodoCalibrazione warm-up hours that the import puts in front.
            If ntimes < 14 Then Exit Sub
            ' Only every TimeStep-th sample is added. For example, with periodoCalibrazione = 336,
            ' ntimes = 9096 and TimeStep = 1, the samples 336 to 9095 are summed, which is 8760
            ' values.
            For t = periodoCalibrazione To ntimes - 1 Step general.TimeStep
                With climate(t)
                    AnnualeClimate.I_sol_H += .I_sol_H
                    AnnualeClimate.I_sol_E += .I_sol_E
                    AnnualeClimate.I_sol_N += .I_sol_N
                    AnnualeClimate.I_sol_S += .I_sol_S
                    AnnualeClimate.I_sol_W += .I_sol_W
                End With
            Next
        End Sub
        ''' <summary>
        ''' Groups the samples into calendar days using climate(t).monthday. For each day and
        ''' quantity it records the maximum, minimum and sum/24 as a Media tagged with year, month
        ''' and day. Probe series get the same treatment per probe. It then drops the first 14 days
        ''' and finally calls MedieMensili.
        ''' </summary>
        Public Sub MedieGiornaliere()
            ' A failing statement is skipped, so the lists can end up shorter or with default
            ' values instead of the call failing.
            On Error Resume Next
            MediaGiornaliera = New clEN_ISO_DIS_52016_Medie
            ' Both result containers are recreated on each call, so results from a previous run
            ' never mix with the new ones.
            MediaGiornalieraSonde = New Dictionary(Of Integer, clEN_ISO_DIS_52016_MedieSonde)

            ' Index ntimes itself is used in the loop below only as an end marker to flush the
            ' last day; it is never read from climate or output_t.
            Dim ntimes As Integer = HoursCount()

            ' Each quantity keeps a running MAX, MIN and sum (_P). MAX starts at Double.MinValue
            ' and MIN at Double.MaxValue, so the first sample of a day always replaces both. These
            ' are the values reset after each flush.
            Dim tetae_air_MAX As Double = Double.MinValue
            Dim tetae_air_MIN As Double = Double.MaxValue
            Dim tetae_air_P As Double
            Dim tetaint_rm_MAX As Double = Double.MinValue
            Dim tetaint_rm_MIN As Double = Double.MaxValue
            Dim tetaint_rm_P As Double
            Dim tetaint_a_MAX As Double = Double.MinValue
            Dim tetaint_a_MIN As Double = Double.MaxValue
            Dim tetaint_a_P As Double
            Dim tetaint_op_MAX As Double = Double.MinValue
            Dim tetaint_op_MIN As Double = Double.MaxValue
            Dim tetaint_op_P As Double
            Dim FiHC_nd_MAX As Double = Double.MinValue
            Dim FiHC_nd_MIN As Double = Double.MaxValue
            Dim FiHC_nd_P As Double
            Dim H_MAX As Double = Double.MinValue
            Dim H_MIN As Double = Double.MaxValue
            Dim H_P As Double
            Dim FiHUM_nd_MAX As Double = Double.MinValue
            Dim FiHUM_nd_MIN As Double = Double.MaxValue
            Dim FiHUM_nd_P As Double
            Dim FiDHU_nd_MAX As Double = Double.MinValue
            Dim FiDHU_nd_MIN As Double = Double.MaxValue
            Dim FiDHU_nd_P As Double
            Dim I_sol_H_MAX As Double = Double.MinValue
            Dim I_sol_H_MIN As Double = Double.MaxValue
            Dim I_sol_H_P As Double
            Dim vw_MAX As Double = Double.MinValue
            Dim vw_MIN As Double = Double.MaxValue
            Dim vw_P As Double
            Dim xint_MAX As Double = Double.MinValue
            Dim xint_MIN As Double = Double.MaxValue
            Dim xint_P As Double

            ' The probe accumulators, keyed by probe id: probes, probesP, probesT and probesF hold
            ' the sums of IsoleliTot, Teta_nodoEst, T_int_r_mn and Fi_sol_zi, each with its own
            ' Max and Min dictionaries. Entries are created lazily on a probe's first sample.
            Dim probes As New Dictionary(Of Integer, Double)
            Dim probesMax As New Dictionary(Of Integer, Double)
            Dim probesMin As New Dictionary(Of Integer, Double)
            Dim probesP As New Dictionary(Of Integer, Double)
            Dim probesMaxP As New Dictionary(Of Integer, Double)
            Dim probesMinP As New Dictionary(Of Integer, Double)
            Dim probesT As New Dictionary(Of Integer, Double)
            Dim probesMaxT As New Dictionary(Of Integer, Double)
            Dim probesMinT As New Dictionary(Of Integer, Double)
            Dim probesF As New Dictionary(Of Integer, Double)
            Dim probesMaxF As New Dictionary(Of Integer, Double)
            Dim probesMinF As New Dictionary(Of Integer, Double)

            Dim m As clEN_ISO_DIS_52016_Media
            ' The current day, month and year start from sample 0. The first loop pass therefore
            ' never flushes, and it accumulates before any flush reads the dictionaries.
            Dim cmonthday As Integer = climate(0).monthday
            Dim cmonth As Integer = climate(0).month
            Dim cyear As Integer = climate(0).year

            ' Probe work is skipped entirely when Sonde is empty, and MediaGiornalieraSonde then
            ' stays empty.
            Dim calcsonde As Boolean = Sonde.Count > 0

            ' The loop runs to ntimes inclusive so that one extra pass flushes the last day. With
            ' TimeStep = 1 and ntimes = 48, samples 0–23 form day 1 and are flushed at t = 24.
            ' Samples 24–47 form day 2 and are flushed at t = 48, then the loop exits. If TimeStep
            ' does not divide ntimes, t never equals ntimes and the last partial day is not
            ' flushed.
            For t = 0 To ntimes Step general.TimeStep

                ' OrElse short-circuits, so climate(ntimes) is never evaluated on the final pass.
                ' A day ends whenever monthday changes from the previous sample, whatever the
                ' month or year.
                If t = ntimes OrElse (cmonthday <> climate(t).monthday) Then

                    ' A flush appends one Media per quantity, tagged with the day being closed,
                    ' and then resets that quantity's accumulators. Every list thus gains exactly
                    ' one entry per day, which keeps them aligned by index.
                    m = New clEN_ISO_DIS_52016_Media
                    m.Anno = cyear
                    m.Mese = cmonth
                    m.Giorno = cmonthday
                    m.Max = tetae_air_MAX
                    m.Min = tetae_air_MIN
                    ' The divisor is fixed at 24, not the number of samples counted that day. A
                    ' day with 24 hourly samples summing to 240 gives Avg = 10.
                    m.Avg = tetae_air_P / 24
                    MediaGiornaliera.tetae_air.Add(m)
                    tetae_air_MAX = Double.MinValue
                    tetae_air_MIN = Double.MaxValue
                    tetae_air_P = 0.0

                    m = New clEN_ISO_DIS_52016_Media
                    m.Anno = cyear
                    m.Mese = cmonth
                    m.Giorno = cmonthday
                    m.Max = tetaint_rm_MAX
                    m.Min = tetaint_rm_MIN
                    m.Avg = tetaint_rm_P / 24
                    MediaGiornaliera.tetaint_rm.Add(m)
                    tetaint_rm_MAX = Double.MinValue
                    tetaint_rm_MIN = Double.MaxValue
                    tetaint_rm_P = 0.0

                    m = New clEN_ISO_DIS_52016_Media
                    m.Anno = cyear
                    m.Mese = cmonth
                    m.Giorno = cmonthday
                    m.Max = tetaint_a_MAX
                    m.Min = tetaint_a_MIN
                    m.Avg = tetaint_a_P / 24
                    MediaGiornaliera.tetaint_a.Add(m)
                    tetaint_a_MAX = Double.MinValue
                    tetaint_a_MIN = Double.MaxValue
                    tetaint_a_P = 0.0

                    m = New clEN_ISO_DIS_52016_Media
                    m.Anno = cyear
                    m.Mese = cmonth
                    m.Giorno = cmonthday
                    m.Max = tetaint_op_MAX
                    m.Min = tetaint_op_MIN
                    m.Avg = tetaint_op_P / 24
                    MediaGiornaliera.tetaint_op.Add(m)
                    tetaint_op_MAX = Double.MinValue
                    tetaint_op_MIN = Double.MaxValue
                    tetaint_op_P = 0.0

                    m = New clEN_ISO_DIS_52016_Media
                    m.Anno = cyear
                    m.Mese = cmonth
                    m.Giorno = cmonthday
                    m.Max = FiHC_nd_MAX
                    m.Min = FiHC_nd_MIN
                    m.Avg = FiHC_nd_P / 24
                    MediaGiornaliera.FiHC_nd.Add(m)
                    FiHC_nd_MAX = Double.MinValue
                    FiHC_nd_MIN = Double.MaxValue
                    FiHC_nd_P = 0.0

                    m = New clEN_ISO_DIS_52016_Media
                    m.Anno = cyear
                    m.Mese = cmonth
                    m.Giorno = cmonthday
                    m.Max = H_MAX
                    m.Min = H_MIN
                    m.Avg = H_P / 24
                    MediaGiornaliera.H.Add(m)
                    H_MAX = Double.MinValue
                    H_MIN = Double.MaxValue
                    H_P = 0.0

                    m = New clEN_ISO_DIS_52016_Media
                    m.Anno = cyear
                    m.Mese = cmonth
                    m.Giorno = cmonthday
                    m.Max = FiHUM_nd_MAX
                    m.Min = FiHUM_nd_MIN
                    m.Avg = FiHUM_nd_P / 24
                    MediaGiornaliera.FiHUM_nd.Add(m)
                    FiHUM_nd_MAX = Double.MinValue
                    FiHUM_nd_MIN = Double.MaxValue
                    FiHUM_nd_P = 0.0

                    m = New clEN_ISO_DIS_52016_Media
                    m.Anno = cyear
                    m.Mese = cmonth
                    m.Giorno = cmonthday
                    m.Max = FiDHU_nd_MAX
                    m.Min = FiDHU_nd_MIN
                    m.Avg = FiDHU_nd_P / 24
                    MediaGiornaliera.FiDHU_nd.Add(m)
                    FiDHU_nd_MAX = Double.MinValue
                    FiDHU_nd_MIN = Double.MaxValue
                    FiDHU_nd_P = 0.0

                    m = New clEN_ISO_DIS_52016_Media
                    m.Anno = cyear
                    m.Mese = cmonth
                    m.Giorno = cmonthday
                    m.Max = I_sol_H_MAX
                    m.Min = I_sol_H_MIN
                    m.Avg = I_sol_H_P / 24
                    MediaGiornaliera.I_sol_H.Add(m)
                    I_sol_H_MAX = Double.MinValue
                    I_sol_H_MIN = Double.MaxValue
                    I_sol_H_P = 0.0

                    m = New clEN_ISO_DIS_52016_Media
                    m.Anno = cyear
                    m.Mese = cmonth
                    m.Giorno = cmonthday
                    m.Max = vw_MAX
                    m.Min = vw_MIN
                    m.Avg = vw_P / 24
                    MediaGiornaliera.vw.Add(m)
                    vw_MAX = Double.MinValue
                    vw_MIN = Double.MaxValue
                    vw_P = 0.0

                    m = New clEN_ISO_DIS_52016_Media
                    m.Anno = cyear
                    m.Mese = cmonth
                    m.Giorno = cmonthday
                    m.Max = xint_MAX
                    m.Min = xint_MIN
                    m.Avg = xint_P / 24
                    MediaGiornaliera.xint.Add(m)
                    xint_MAX = Double.MinValue
                    xint_MIN = Double.MaxValue
                    xint_P = 0.0

                    ' Flushing reads probesMax(sondaID) and similar entries directly. Those keys
                    ' already exist because accumulation for t = 0 runs before the first flush.
                    If calcsonde Then

                        ' Each probe gets four daily Media entries, one per probe quantity,
                        ' appended to its own clEN_ISO_DIS_52016_MedieSonde. The probe's
                        ' accumulators are reset exactly as for the zone quantities.
                        For Each sondaID As Integer In Sonde.Keys()
                            m = New clEN_ISO_DIS_52016_Media
                            m.Anno = cyear
                            m.Mese = cmonth
                            m.Giorno = cmonthday
                            m.Max = probesMax(sondaID)
                            m.Min = probesMin(sondaID)
                            m.Avg = probes(sondaID) / 24
                            ' The container for a probe is created the first time that probe is
                            ' flushed. The repeated ContainsKey checks below find it already
                            ' present.
                            If MediaGiornalieraSonde.ContainsKey(sondaID) = False Then MediaGiornalieraSonde.Add(sondaID, New clEN_ISO_DIS_52016_MedieSonde)
                            MediaGiornalieraSonde(sondaID).IsoleliTot.Add(m)
                            probesMax(sondaID) = Double.MinValue
                            probesMin(sondaID) = Double.MaxValue
                            probes(sondaID) = 0.0

                            m = New clEN_ISO_DIS_52016_Media
                            m.Anno = cyear
                            m.Mese = cmonth
                            m.Giorno = cmonthday
                            m.Max = probesMaxP(sondaID)
                            m.Min = probesMinP(sondaID)
                            m.Avg = probesP(sondaID) / 24
                            If MediaGiornalieraSonde.ContainsKey(sondaID) = False Then MediaGiornalieraSonde.Add(sondaID, New clEN_ISO_DIS_52016_MedieSonde)
                            MediaGiornalieraSonde(sondaID).Teta_nodoEst.Add(m)
                            probesMaxP(sondaID) = Double.MinValue
                            probesMinP(sondaID) = Double.MaxValue
                            probesP(sondaID) = 0.0

                            m = New clEN_ISO_DIS_52016_Media
                            m.Anno = cyear
                            m.Mese = cmonth
                            m.Giorno = cmonthday
                            m.Max = probesMaxT(sondaID)
                            m.Min = probesMinT(sondaID)
                            m.Avg = probesT(sondaID) / 24
                            If MediaGiornalieraSonde.ContainsKey(sondaID) = False Then MediaGiornalieraSonde.Add(sondaID, New clEN_ISO_DIS_52016_MedieSonde)
                            MediaGiornalieraSonde(sondaID).T_int_r_mn.Add(m)
                            probesMaxT(sondaID) = Double.MinValue
                            probesMinT(sondaID) = Double.MaxValue
                            probesT(sondaID) = 0.0

                            m = New clEN_ISO_DIS_52016_Media
                            m.Anno = cyear
                            m.Mese = cmonth
                            m.Giorno = cmonthday
                            m.Max = probesMaxF(sondaID)
                            m.Min = probesMinF(sondaID)
                            m.Avg = probesF(sondaID) / 24
                            If MediaGiornalieraSonde.ContainsKey(sondaID) = False Then MediaGiornalieraSonde.Add(sondaID, New clEN_ISO_DIS_52016_MedieSonde)
                            MediaGiornalieraSonde(sondaID).Fi_sol_zi.Add(m)
                            probesMaxF(sondaID) = Double.MinValue
                            probesMinF(sondaID) = Double.MaxValue
                            probesF(sondaID) = 0.0

                        Next

                    End If

                    ' On the final pass nothing is left to read, so the loop stops before indexing
                    ' climate(ntimes).
                    If t = ntimes Then Exit For
                    ' The new day's date is taken from the sample that opened it. That sample is
                    ' then accumulated below in the same pass, so it counts toward the new day.
                    cmonthday = climate(t).monthday
                    cmonth = climate(t).month
                    cyear = climate(t).year
                End If

                ' Outdoor air temperature, horizontal solar, wind speed and H come from the
                ' climate series and are accumulated on every pass.
                With climate(t)
                    tetae_air_MAX = Math.Max(tetae_air_MAX, .tetae_air)
                    tetae_air_MIN = Math.Min(tetae_air_MIN, .tetae_air)
                    tetae_air_P += .tetae_air

                    I_sol_H_MAX = Math.Max(I_sol_H_MAX, .I_sol_H)
                    I_sol_H_MIN = Math.Min(I_sol_H_MIN, .I_sol_H)
                    I_sol_H_P += .I_sol_H

                    vw_MAX = Math.Max(vw_MAX, .vw)
                    vw_MIN = Math.Min(vw_MIN, .vw)
                    vw_P += .vw

                    H_MAX = Math.Max(H_MAX, .H)
                    H_MIN = Math.Min(H_MIN, .H)
                    H_P += .H
                End With

                ' The indoor quantities come from output_t. When output_t is Nothing, their
                ' accumulators stay at their initial values, and each daily entry then holds Max =
                ' Double.MinValue, Min = Double.MaxValue and Avg = 0.
                If Not (output_t Is Nothing) Then
                    With output_t(t)
                        tetaint_rm_MAX = Math.Max(tetaint_rm_MAX, .tetaint_rm)
                        tetaint_rm_MIN = Math.Min(tetaint_rm_MIN, .tetaint_rm)
                        tetaint_rm_P += .tetaint_rm

                        tetaint_a_MAX = Math.Max(tetaint_a_MAX, .tetaint_a)
                        tetaint_a_MIN = Math.Min(tetaint_a_MIN, .tetaint_a)
                        tetaint_a_P += .tetaint_a

                        tetaint_op_MAX = Math.Max(tetaint_op_MAX, .tetaint_op)
                        tetaint_op_MIN = Math.Min(tetaint_op_MIN, .tetaint_op)
                        tetaint_op_P += .tetaint_op

                        FiHC_nd_MAX = Math.Max(FiHC_nd_MAX, .FiHC_nd)
                        FiHC_nd_MIN = Math.Min(FiHC_nd_MIN, .FiHC_nd)
                        FiHC_nd_P += .FiHC_nd

                        FiHUM_nd_MAX = Math.Max(FiHUM_nd_MAX, .FiHUM_nd)
                        FiHUM_nd_MIN = Math.Min(FiHUM_nd_MIN, .FiHUM_nd)
                        FiHUM_nd_P += .FiHUM_nd

                        FiDHU_nd_MAX = Math.Max(FiDHU_nd_MAX, .FiDHU_nd)
                        FiDHU_nd_MIN = Math.Min(FiDHU_nd_MIN, .FiDHU_nd)
                        FiDHU_nd_P += .FiDHU_nd

                        xint_MAX = Math.Max(xint_MAX, .xint_local)
                        xint_MIN = Math.Min(xint_MIN, .xint_local)
                        xint_P += .xint_local
                    End With
                End If

                ' GetPasso(t) supplies one probe's values for step t. The four quantities feed
                ' separate Max, Min and sum dictionaries under the same probe id.
                If calcsonde Then
                    For Each sondaID As Integer In Sonde.Keys()

                        With Sonde(sondaID).GetPasso(t)
                            ' A missing key is added with the neutral start value first, so the
                            ' Math.Max, Math.Min and += below always find an entry.
                            If Not probesMax.ContainsKey(sondaID) Then probesMax.Add(sondaID, Double.MinValue)
                            If Not probesMin.ContainsKey(sondaID) Then probesMin.Add(sondaID, Double.MaxValue)
                            If Not probes.ContainsKey(sondaID) Then probes.Add(sondaID, 0.0)

                            probesMax(sondaID) = Math.Max(probesMax(sondaID), .IsoleliTot)
                            probesMin(sondaID) = Math.Min(probesMin(sondaID), .IsoleliTot)
                            probes(sondaID) += .IsoleliTot

                            If Not probesMaxP.ContainsKey(sondaID) Then probesMaxP.Add(sondaID, Double.MinValue)
                            If Not probesMinP.ContainsKey(sondaID) Then probesMinP.Add(sondaID, Double.MaxValue)
                            If Not probesP.ContainsKey(sondaID) Then probesP.Add(sondaID, 0.0)

                            probesMaxP(sondaID) = Math.Max(probesMaxP(sondaID), .Teta_nodoEst)
                            probesMinP(sondaID) = Math.Min(probesMinP(sondaID), .Teta_nodoEst)
                            probesP(sondaID) += .Teta_nodoEst

                            If Not probesMaxT.ContainsKey(sondaID) Then probesMaxT.Add(sondaID, Double.MinValue)
                            If Not probesMinT.ContainsKey(sondaID) Then probesMinT.Add(sondaID, Double.MaxValue)
                            If Not probesT.ContainsKey(sondaID) Then probesT.Add(sondaID, 0.0)

                            probesMaxT(sondaID) = Math.Max(probesMaxT(sondaID), .T_int_r_mn)
                            probesMinT(sondaID) = Math.Min(probesMinT(sondaID), .T_int_r_mn)
                            probesT(sondaID) += .T_int_r_mn

                            If Not probesMaxF.ContainsKey(sondaID) Then probesMaxF.Add(sondaID, Double.MinValue)
                            If Not probesMinF.ContainsKey(sondaID) Then probesMinF.Add(sondaID, Double.MaxValue)
                            If Not probesF.ContainsKey(sondaID) Then probesF.Add(sondaID, 0.0)

                            probesMaxF(sondaID) = Math.Max(probesMaxF(sondaID), .Fi_sol_zi)
                            probesMinF(sondaID) = Math.Min(probesMinF(sondaID), .Fi_sol_zi)
                            probesF(sondaID) += .Fi_sol_zi

                        End With

                    Next
                End If
            Next

            ' The first 14 daily entries are dropped from every list, so the daily lists begin
            ' after that stretch. MediaGiornaliera.Count is the test used, and the removal happens
            ' only when it is above 14.
            If MediaGiornaliera.Count > 14 Then
                ' The same 14 entries are removed from every list, which keeps the index-aligned
                ' lists matched day for day for MedieMensili.
                MediaGiornaliera.tetae_air.RemoveRange(0, 14)
                MediaGiornaliera.tetaint_rm.RemoveRange(0, 14)
                MediaGiornaliera.tetaint_a.RemoveRange(0, 14)
                MediaGiornaliera.tetaint_op.RemoveRange(0, 14)
                MediaGiornaliera.FiHC_nd.RemoveRange(0, 14)
                MediaGiornaliera.H.RemoveRange(0, 14)
                MediaGiornaliera.FiHUM_nd.RemoveRange(0, 14)
                MediaGiornaliera.FiDHU_nd.RemoveRange(0, 14)
                MediaGiornaliera.I_sol_H.RemoveRange(0, 14)
                MediaGiornaliera.vw.RemoveRange(0, 14)
                MediaGiornaliera.xint.RemoveRange(0, 14)

                ' Each probe's four lists lose their first 14 entries as well. Every probe was
                ' flushed for every day, so each list holds the same number of entries as the zone
                ' lists.
                For Each x In MediaGiornalieraSonde
                    x.Value.IsoleliTot.RemoveRange(0, 14)
                    x.Value.Teta_nodoEst.RemoveRange(0, 14)
                    x.Value.T_int_r_mn.RemoveRange(0, 14)
                    x.Value.Fi_sol_zi.RemoveRange(0, 14)
                Next
            End If

            ' The monthly statistics are rebuilt from the trimmed daily lists. Every call to
            ' MedieGiornaliere therefore refreshes MediaMensile too.
            MedieMensili()

        End Sub
        ''' <summary>
        ''' Groups the daily entries into months by their Mese field. The monthly Max is the largest
        ''' daily Max, Min is the smallest daily Min, and Avg is the mean of the daily Avg values
        ''' over the days counted.
        ''' </summary>
        Public Sub MedieMensili()
            On Error Resume Next
            ' MediaMensile is recreated first, so an early exit leaves it empty rather than
            ' holding stale months.
            MediaMensile = New clEN_ISO_DIS_52016_Medie

            ' With no daily entries, the method returns, and MediaMensile stays empty.
            If MediaGiornaliera.Count = 0 Then Exit Sub

            Dim tetae_air_MAX As Double = Double.MinValue
            Dim tetae_air_MIN As Double = Double.MaxValue
            Dim tetae_air_P As Double
            Dim tetaint_rm_MAX As Double = Double.MinValue
            Dim tetaint_rm_MIN As Double = Double.MaxValue
            Dim tetaint_rm_P As Double
            Dim tetaint_a_MAX As Double = Double.MinValue
            Dim tetaint_a_MIN As Double = Double.MaxValue
            Dim tetaint_a_P As Double
            Dim tetaint_op_MAX As Double = Double.MinValue
            Dim tetaint_op_MIN As Double = Double.MaxValue
            Dim tetaint_op_P As Double
            Dim FiHC_nd_MAX As Double = Double.MinValue
            Dim FiHC_nd_MIN As Double = Double.MaxValue
            Dim FiHC_nd_P As Double
            Dim H_MAX As Double = Double.MinValue
            Dim H_MIN As Double = Double.MaxValue
            Dim H_P As Double
            Dim FiHUM_nd_MAX As Double = Double.MinValue
            Dim FiHUM_nd_MIN As Double = Double.MaxValue
            Dim FiHUM_nd_P As Double
            Dim FiDHU_nd_MAX As Double = Double.MinValue
            Dim FiDHU_nd_MIN As Double = Double.MaxValue
            Dim FiDHU_nd_P As Double
            Dim I_sol_H_MAX As Double = Double.MinValue
            Dim I_sol_H_MIN As Double = Double.MaxValue
            Dim I_sol_H_P As Double
            Dim vw_MAX As Double = Double.MinValue
            Dim vw_MIN As Double = Double.MaxValue
            Dim vw_P As Double
            Dim xint_MAX As Double = Double.MinValue
            Dim xint_MIN As Double = Double.MaxValue
            Dim xint_P As Double

            ' counter counts the days in the current month and is the divisor for every Avg. It
            ' starts at 0 and is incremented once per daily entry.
            Dim m As clEN_ISO_DIS_52016_Media
            Dim counter As Integer

            ' The month and year of every group are read from tetae_air. This relies on all daily
            ' lists sharing the same order and length.
            Dim cmonth As Integer = MediaGiornaliera.tetae_air(0).Mese
            Dim cyear As Integer = MediaGiornaliera.tetae_air(0).Anno

            ' The loop runs to Count inclusive: the extra pass flushes the last month. No daily
            ' entry is read at that index, because the OrElse short-circuits and the loop exits
            ' before accumulating.
            For t = 0 To MediaGiornaliera.Count

                ' A month ends when Mese differs from the previous entry. A December followed by
                ' January also ends the month, since the month number changes.
                If t = MediaGiornaliera.Count OrElse (cmonth <> MediaGiornaliera.tetae_air(t).Mese) Then
                    m = New clEN_ISO_DIS_52016_Media
                    m.Anno = cyear
                    m.Mese = cmonth
                    m.Max = tetae_air_MAX
                    m.Min = tetae_air_MIN
                    ' For example, a 31-day January whose daily averages sum to 155 gives Avg =
                    ' 155 / 31 = 5. counter equals the number of daily entries added since the
                    ' last flush.
                    m.Avg = tetae_air_P / counter
                    MediaMensile.tetae_air.Add(m)
                    tetae_air_MAX = Double.MinValue
                    tetae_air_MIN = Double.MaxValue
                    tetae_air_P = 0.0

                    m = New clEN_ISO_DIS_52016_Media
                    m.Anno = cyear
                    m.Mese = cmonth
                    m.Max = tetaint_rm_MAX
                    m.Min = tetaint_rm_MIN
                    m.Avg = tetaint_rm_P / counter
                    MediaMensile.tetaint_rm.Add(m)
                    tetaint_rm_MAX = Double.MinValue
                    tetaint_rm_MIN = Double.MaxValue
                    tetaint_rm_P = 0.0

                    m = New clEN_ISO_DIS_52016_Media
                    m.Anno = cyear
                    m.Mese = cmonth
                    m.Max = tetaint_a_MAX
                    m.Min = tetaint_a_MIN
                    m.Avg = tetaint_a_P / counter
                    MediaMensile.tetaint_a.Add(m)
                    tetaint_a_MAX = Double.MinValue
                    tetaint_a_MIN = Double.MaxValue
                    tetaint_a_P = 0.0

                    m = New clEN_ISO_DIS_52016_Media
                    m.Anno = cyear
                    m.Mese = cmonth
                    m.Max = tetaint_op_MAX
                    m.Min = tetaint_op_MIN
                    m.Avg = tetaint_op_P / counter
                    MediaMensile.tetaint_op.Add(m)
                    tetaint_op_MAX = Double.MinValue
                    tetaint_op_MIN = Double.MaxValue
                    tetaint_op_P = 0.0

                    m = New clEN_ISO_DIS_52016_Media
                    m.Anno = cyear
                    m.Mese = cmonth
                    m.Max = FiHC_nd_MAX
                    m.Min = FiHC_nd_MIN
                    m.Avg = FiHC_nd_P / counter
                    MediaMensile.FiHC_nd.Add(m)
                    FiHC_nd_MAX = Double.MinValue
                    FiHC_nd_MIN = Double.MaxValue
                    FiHC_nd_P = 0.0

                    m = New clEN_ISO_DIS_52016_Media
                    m.Anno = cyear
                    m.Mese = cmonth
                    m.Max = H_MAX
                    m.Min = H_MIN
                    m.Avg = H_P / counter
                    MediaMensile.H.Add(m)
                    H_MAX = Double.MinValue
                    H_MIN = Double.MaxValue
                    H_P = 0.0

                    m = New clEN_ISO_DIS_52016_Media
                    m.Anno = cyear
                    m.Mese = cmonth
                    m.Max = FiHUM_nd_MAX
                    m.Min = FiHUM_nd_MIN
                    m.Avg = FiHUM_nd_P / counter
                    MediaMensile.FiHUM_nd.Add(m)
                    FiHUM_nd_MAX = Double.MinValue
                    FiHUM_nd_MIN = Double.MaxValue
                    FiHUM_nd_P = 0.0

                    m = New clEN_ISO_DIS_52016_Media
                    m.Anno = cyear
                    m.Mese = cmonth
                    m.Max = FiDHU_nd_MAX
                    m.Min = FiDHU_nd_MIN
                    m.Avg = FiDHU_nd_P / counter
                    MediaMensile.FiDHU_nd.Add(m)
                    FiDHU_nd_MAX = Double.MinValue
                    FiDHU_nd_MIN = Double.MaxValue
                    FiDHU_nd_P = 0.0

                    m = New clEN_ISO_DIS_52016_Media
                    m.Anno = cyear
                    m.Mese = cmonth
                    m.Max = I_sol_H_MAX
                    m.Min = I_sol_H_MIN
                    m.Avg = I_sol_H_P / counter
                    MediaMensile.I_sol_H.Add(m)
                    I_sol_H_MAX = Double.MinValue
                    I_sol_H_MIN = Double.MaxValue
                    I_sol_H_P = 0.0

                    m = New clEN_ISO_DIS_52016_Media
                    m.Anno = cyear
                    m.Mese = cmonth
                    m.Max = vw_MAX
                    m.Min = vw_MIN
                    m.Avg = vw_P / counter
                    MediaMensile.vw.Add(m)
                    vw_MAX = Double.MinValue
                    vw_MIN = Double.MaxValue
                    vw_P = 0.0

                    m = New clEN_ISO_DIS_52016_Media
                    m.Anno = cyear
                    m.Mese = cmonth
                    m.Max = xint_MAX
                    m.Min = xint_MIN
                    m.Avg = xint_P / counter
                    MediaMensile.xint.Add(m)
                    xint_MAX = Double.MinValue
                    xint_MIN = Double.MaxValue
                    xint_P = 0.0

                    ' On the final pass the last month has just been written, and nothing more is
                    ' read.
                    If t = MediaGiornaliera.Count Then Exit For

                    ' counter is reset before the first day of the new month is accumulated just
                    ' below. That day is then counted as 1 of the new month.
                    counter = 0
                    cmonth = MediaGiornaliera.tetae_air(t).Mese
                    cyear = MediaGiornaliera.tetae_air(t).Anno
                End If

                ' The daily Max and Min feed the monthly extremes, and the daily Avg feeds the
                ' monthly sum, which the flush divides by counter.
                With MediaGiornaliera.tetae_air(t)
                    tetae_air_MAX = Math.Max(tetae_air_MAX, .Max)
                    tetae_air_MIN = Math.Min(tetae_air_MIN, .Min)
                    tetae_air_P += .Avg
                End With

                With MediaGiornaliera.I_sol_H(t)
                    I_sol_H_MAX = Math.Max(I_sol_H_MAX, .Max)
                    I_sol_H_MIN = Math.Min(I_sol_H_MIN, .Min)
                    I_sol_H_P += .Avg
                End With

                With MediaGiornaliera.vw(t)
                    vw_MAX = Math.Max(vw_MAX, .Max)
                    vw_MIN = Math.Min(vw_MIN, .Min)
                    vw_P += .Avg
                End With

                With MediaGiornaliera.H(t)
                    H_MAX = Math.Max(H_MAX, .Max)
                    H_MIN = Math.Min(H_MIN, .Min)
                    H_P += .Avg
                End With

                With MediaGiornaliera.tetaint_rm(t)
                    tetaint_rm_MAX = Math.Max(tetaint_rm_MAX, .Max)
                    tetaint_rm_MIN = Math.Min(tetaint_rm_MIN, .Min)
                    tetaint_rm_P += .Avg
                End With

                With MediaGiornaliera.tetaint_a(t)
                    tetaint_a_MAX = Math.Max(tetaint_a_MAX, .Max)
                    tetaint_a_MIN = Math.Min(tetaint_a_MIN, .Min)
                    tetaint_a_P += .Avg
                End With

                With MediaGiornaliera.tetaint_op(t)
                    tetaint_op_MAX = Math.Max(tetaint_op_MAX, .Max)
                    tetaint_op_MIN = Math.Min(tetaint_op_MIN, .Min)
                    tetaint_op_P += .Avg
                End With

                With MediaGiornaliera.FiHC_nd(t)
                    FiHC_nd_MAX = Math.Max(FiHC_nd_MAX, .Max)
                    FiHC_nd_MIN = Math.Min(FiHC_nd_MIN, .Min)
                    FiHC_nd_P += .Avg
                End With

                With MediaGiornaliera.FiHUM_nd(t)
                    FiHUM_nd_MAX = Math.Max(FiHUM_nd_MAX, .Max)
                    FiHUM_nd_MIN = Math.Min(FiHUM_nd_MIN, .Min)
                    FiHUM_nd_P += .Avg
                End With

                With MediaGiornaliera.FiDHU_nd(t)
                    FiDHU_nd_MAX = Math.Max(FiDHU_nd_MAX, .Max)
                    FiDHU_nd_MIN = Math.Min(FiDHU_nd_MIN, .Min)
                    FiDHU_nd_P += .Avg
                End With

                With MediaGiornaliera.xint(t)
                    xint_MAX = Math.Max(xint_MAX, .Max)
                    xint_MIN = Math.Min(xint_MIN, .Min)
                    xint_P += .Avg
                End With

                ' Incremented once per daily entry, after all quantities of that day have been
                ' added, so it always matches the number of summed Avg values.
                counter += 1
            Next

        End Sub

#End Region

    End Class

End Namespace

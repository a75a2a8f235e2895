' Holds the settings, climate series, results and statistics for an hourly zone calculation, and
' provides routines to load climate data, set default inputs and run the calculation with timing.
' CaricaClima fills climate and climateTailored from an XML file and renumbers hour, day, week and
' year on every record. DataStart, DataEnd, AnnoRiferimento and HoursCount all read the climate
' array, so they only give loaded values after CaricaClima has run. init replaces general with
' fixed starting values. evaluate runs CalcolaZona and appends its start, end and elapsed time to
' a per-zone text file.
Imports System.Xml
Imports System.Xml.Serialization
Imports System.ComponentModel
Imports System.IO
Imports TERMOLOG.clStrumenti

Namespace EN_ISO_DIS_52016
Partial Public Class clEN_ISO_DIS_52016
    Implements ICloneable, IXmlSerializable
#Region "Dichiarazione di variabili"

    ''' <summary>
    ''' Copied into general.h_we by init, so the general data carries the same value as this class.
    ''' </summary>
    Private Const h_we As Double = 2466000     'Evaporation enthalpy of water, in J/kg

    Public Property LogCompleto As Boolean

    Public Property CalcolaImpiantoOraPerOra As Boolean


    Public Property SettatoAshrae As Boolean

    Public Property TempoDiCalcolo As Single

    Public Property LunghezzaCalcolo As Int64

    Private Property TempoDiCalcoloLast As Single

    Private Property numConteggiTempoDiCalcolo As Single

    Public Property Sonde As New Dictionary(Of Integer, clEN_ISO_DIS_52016_Probes)


    Public Property SoleSemplice As Boolean

    Public Property latitudine As Double

    Public Property Longitudine As Double

    Public Property TimeZone As Integer

    Public Property TipoDiCalcolo As E_CALCOLO_ORARIO

    Public Property CosaCalcolo As E_COSA_CALCOLO_ORARIO
    Public Property usaTempAria As Boolean


    Public Property LastZona As Integer
    Public Property LastGUIDLocale As String

    Public Property MediaGiornalieraSonde As Dictionary(Of Integer, clEN_ISO_DIS_52016_MedieSonde)


    Public Property MediaGiornaliera As clEN_ISO_DIS_52016_Medie
    Public Property MediaMensile As clEN_ISO_DIS_52016_Medie
    ''' <summary>
    ''' Builds a new Medie holding at most one entry: the first index whose tetae_air entry belongs
    ''' to the requested month. Every parallel list is read at that same index, so each one needs at
    ''' least MediaMensile.Count items. If no month matches, the result is empty rather than
    ''' Nothing.
    ''' </summary>
    Public ReadOnly Default Property MediaDelMese(mese As Integer) As clEN_ISO_DIS_52016_Medie
        Get
            ' Monthly averages are computed on first use through MedieGiornaliere, so reading this
            ' property can trigger that work.
            If MediaMensile Is Nothing OrElse MediaMensile.Count = 0 Then
                MedieGiornaliere()
            End If

            Dim med As New clEN_ISO_DIS_52016_Medie

            For i As Integer = 0 To MediaMensile.Count - 1
                If MediaMensile.tetae_air(i).Mese = mese Then
                    med.tetae_air.Add(MediaMensile.tetae_air(i))
                    med.I_sol_H.Add(MediaMensile.I_sol_H(i))
                    med.vw.Add(MediaMensile.vw(i))
                    med.H.Add(MediaMensile.H(i))
                    med.tetaint_rm.Add(MediaMensile.tetaint_rm(i))
                    med.tetaint_a.Add(MediaMensile.tetaint_a(i))
                    med.tetaint_op.Add(MediaMensile.tetaint_op(i))
                    med.FiHC_nd.Add(MediaMensile.FiHC_nd(i))
                    med.FiHUM_nd.Add(MediaMensile.FiHUM_nd(i))
                    med.FiDHU_nd.Add(MediaMensile.FiDHU_nd(i))
                    med.xint.Add(MediaMensile.xint(i))
                    ' Only the first matching index is taken; any later entry for the same month
                    ' is ignored.
                    Exit For
                End If
            Next

            Return med
        End Get
    End Property


    Public Property AnnualeClimate As clEN_ISO_DIS_52016_AnnualiClimate

    Public Property Statistiche As List(Of clEN_ISO_DIS_52016_Stat)


    Public Property StatisticheTemperatura As List(Of clEN_ISO_DIS_52016_StatTemperatura)

    Public Property StatisticheUnderOverHeating As List(Of clEN_ISO_DIS_52016_StatUnderOverHeating)

    Public Property StatisticheUnderOverHeatingOccupancy As List(Of clEN_ISO_DIS_52016_StatUnderOverHeating)


    Public Property ModificaDatiClimatici As Boolean

    ''' <summary>
    ''' With no climate loaded, this returns the current time instead of throwing. Stored hours run
    ''' from 1 to 24, so one is subtracted: a record with hour 1 gives 00:00 and hour 24 gives 23:00
    ''' on the same day.
    ''' </summary>
    Public ReadOnly Property DataStart As DateTime
        Get
            If (climate Is Nothing OrElse climate.Length = 0) Then
                Return Now
            Else
                Return New Date(climate(0).year, climate(0).month, climate(0).monthday, climate(0).hour - 1, 0, 0)
            End If
        End Get
    End Property

    Public ReadOnly Property DataEnd As DateTime
        Get
            If (climate Is Nothing OrElse climate.Length = 0) Then
                Return Now
            Else
                ' Uses the last loaded record, so DataEnd is the start of the final hour, not its
                ' end.
                Dim last As Integer = climate.Length - 1
                Return New Date(climate(last).year, climate(last).month, climate(last).monthday, climate(last).hour - 1, 0, 0)
            End If
        End Get
    End Property

    Public Property Values As List(Of clEN_ISO_DIS_52016_VectorValue)

    Public Property GUIDZona As String
    Public Property GUID_UI As String
    Public Property GUID As String
    Public Property Name As String
    Public Property Description As String
    ''' <summary>
    ''' Joins the folder with a name built from GUID. For example, GUID "abc" and folder "dati" give
    ''' dati\motoreOrario_abc.xml on Windows.
    ''' </summary>
    Public Overloads ReadOnly Property fileName(cartella As String) As String
        Get

            Dim nf As String = String.Format("motoreOrario_{0}.xml", GUID)
            nf = Path.Combine(cartella, nf)

            Return nf
        End Get
    End Property


    Public Property general As clEN_ISO_DIS_52016_GeneralData

    Public Property climate As clEN_ISO_DIS_52016_Climate()

    Public Property climateTailored As clEN_ISO_DIS_52016_Climate()

    Public Property climateStandard As clEN_ISO_DIS_52016_Climate()

    Public Property structures As List(Of clEN_ISO_DIS_52016_Structure)

    Public Property schedule As clEN_ISO_DIS_52016_Schedule()

    Public Property input_t As clEN_ISO_DIS_52016_Input_t()
    ''' <summary>
    ''' Reads the year of record 337, so at least 338 climate records must be loaded or indexing
    ''' fails.
    ''' </summary>
    Public ReadOnly Property AnnoRiferimento As Integer
        Get
            Return climate(337).year
        End Get
    End Property
    Public Property output_t As clEN_ISO_DIS_52016_Output_t()

    Public Property CONFRONTA_HoSchermature As Boolean

    Public Property DataCalcolo As DateTime

#End Region

#Region "Procedures"
    ''' <summary>
    ''' Expects a root element clima containing an optional climate element, then an optional
    ''' climatetailored element, in that order. Each element carries attributes n (record count), d
    ''' (starting day) and h (starting hour).
    ''' </summary>
    Public Sub CaricaClima(nf As String)
        ' Any failure in reading closes the file and is passed on to the caller; climate may then
        ' be only partly filled.
        On Error GoTo ErroreLettura
        Dim sr As New StreamReader(nf)
        Dim xr As New XmlTextReader(sr)
        ' Turns off resolution of external resources while reading the file.
        xr.XmlResolver = Nothing
        ' A new reader has no current node yet, so a single Read moves it onto the first one.
        If xr.Name = "" Then
            xr.Read()
        End If
        Dim n, giorno, ora, settimana, anno As Integer
        Dim nT, giornoT, oraT, settimanaT, annoT As Integer
        If xr.Name = "clima" Then
            xr.ReadStartElement("clima")
            If xr.Name = "climate" Then
                n = CInt(xr.GetAttribute("n"))
                giorno = CInt(xr.GetAttribute("d"))
                ora = CInt(xr.GetAttribute("h"))
                xr.ReadStartElement("climate")
                ' When n is zero or less, no array is allocated and any existing climate array is
                ' left as it was.
                If n > 0 Then
                    climate = New clEN_ISO_DIS_52016_Climate(n - 1) {}
                    For i As Integer = 0 To n - 1
                        climate(i) = New clEN_ISO_DIS_52016_Climate
                        climate(i).ReadXml(xr)
                        ' Week and year are carried forward: a record with 0 in either field takes
                        ' the last value seen. The first record always keeps its own value, even
                        ' if it is 0.
                        If i = 0 Or climate(i).week <> 0 Then
                            settimana = climate(i).week
                        End If
                        If i = 0 Or climate(i).year <> 0 Then
                            anno = climate(i).year
                        End If
                        ' Hour and day from the file records are overwritten by counters that
                        ' start at the h and d attributes. For example, h=24 and d=7 give the
                        ' first record hour 24, day 7, and the next record hour 1, day 1.
                        climate(i).hour = ora
                        climate(i).day = giorno
                        climate(i).week = settimana
                        climate(i).year = anno
                        ora += 1
                        ' Hours wrap from 24 back to 1 and advance the day. Days wrap from 7 back
                        ' to 1, so day is a weekday index and never increases past 7.
                        If ora = 25 Then
                            ora = 1
                            giorno += 1
                            If giorno = 8 Then
                                giorno = 1
                            End If
                        End If
                    Next
                End If
                ' The closing tag is only consumed if the reader is standing on it after the last
                ' record.
                If xr.Name = "climate" AndAlso xr.NodeType = XmlNodeType.EndElement Then
                    xr.ReadEndElement()
                End If
            End If
            ' The same renumbering is applied with separate counters, so the tailored series does
            ' not continue from the standard one.
            If xr.Name = "climatetailored" Then
                nT = CInt(xr.GetAttribute("n"))
                giornoT = CInt(xr.GetAttribute("d"))
                oraT = CInt(xr.GetAttribute("h"))
                xr.ReadStartElement("climatetailored")
                If nT > 0 Then
                    climateTailored = New clEN_ISO_DIS_52016_Climate(nT - 1) {}
                    For j As Integer = 0 To nT - 1
                        climateTailored(j) = New clEN_ISO_DIS_52016_Climate
                        climateTailored(j).ReadXml(xr)
                        If j = 0 Or climateTailored(j).week <> 0 Then
                            settimanaT = climateTailored(j).week
                        End If
                        If j = 0 Or climateTailored(j).year <> 0 Then
                            annoT = climateTailored(j).year
                        End If
                        climateTailored(j).hour = oraT
                        climateTailored(j).day = giornoT
                        climateTailored(j).week = settimanaT
                        climateTailored(j).year = annoT
                        oraT += 1
                        If oraT = 25 Then
                            oraT = 1
                            giornoT += 1
                            If giornoT = 8 Then
                                giornoT = 1
                            End If
                        End If
                    Next
                End If
                If xr.Name = "climatetailored" AndAlso xr.NodeType = XmlNodeType.EndElement Then
                    xr.ReadEndElement()
                End If
            End If
        End If
        ' Consumes the closing clima tag. If the root was not clima, this fails and control passes
        ' to the error handler.
        xr.ReadEndElement()
        xr.Close()
        sr.Close()
        Exit Sub
ErroreLettura:
        ' The error object is captured before closing the readers, so it still refers to the
        ' original failure when rethrown.
        Dim ex As Exception = Err.GetException()
        If xr IsNot Nothing Then xr.Close()
        If sr IsNot Nothing Then sr.Close()
        Throw ex
    End Sub

    ''' <summary>
    ''' Returns the number of climate records, or 0 when no climate has been loaded.
    ''' </summary>
    Public Function HoursCount() As Integer
        On Error Resume Next
        If climate Is Nothing Then
            Return 0
        End If
        Return climate.Length
    End Function

    ''' <summary>
    ''' Discards any existing general object, so every earlier setting is lost. Callers that set
    ''' individual values must do so after init.
    ''' </summary>
    Public Sub init()
        On Error Resume Next
        general = New clEN_ISO_DIS_52016_GeneralData
        '                                                          -------------‐---------------‐----------
        ' control temperature set points for heating          ° C
        general.theta_int_set_H = 19
        ' control temperature set points for heating          ° C
        general.theta_int_set_H_setBack = 15
        ' control temperature set points for cooling          ° C
        general.theta_int_set_C = 26
        ' control temperature set points for cooling          ° C
        general.theta_int_set_C_setBack = 999
        '                                                          -------------‐---------------‐----------
        general.qint_tot_24x7 = 1
        ' Two load levels are set: one for the whole week (the 24x7 fields) and one for occupied
        ' periods (the occ fields).
        general.qint_tot_occ = 4
        general.Five_24x7 = 0.11
        general.Five_occ = 1.1
        general.Cm_zi_su_Ause_zi = 0 'J/(m²K) 
        general.k_int = 0.0 'W/m²K 
        general.delta_theta_sk = 11 '°C 
        general.Gint_24x7_su_Ause = 1.1574074074074074E-07 'W/m2 
        '                                                          --------------------------------------------
        general.Gint_occ_su_Aus = 1.6203703703703703E-06 'W/m2 
        '                                                          --------------------------------------------
        general.Phi_H = 0
        general.Phi_C = 0
        '                                                          --------------------------------------------
        general.A_use = 0
        general.H_tb = 0 'm 
        ' Lower and upper limits for the set point used when the humidity-related loads are
        ' computed.
        general.Fiset_min = 40
        general.Fiset_max = 75
        '                                                          --------------------------------------------
        general.f_int_c = 0.4 ' 0.4
        general.f_sol_c = 0.1
        general.f_H_c = 0.4 ' 0.4
        general.f_C_c = 0.4
        ' Takes the class constant declared above, so there is only one place where this value is
        ' set.
        general.h_we = h_we
        general.p_atm = 101325
        general.rho_a = rho_a
        general.c_a = 1008
        general.lambda_g = 2
        general.Rhoc = 2000000
        general.psi_wf = 0.05
        general.R_f = 5.3
        general.delta = 3.2
        general.R_s_e = 0.04
        general.R_s_i = 0.17
        general.alpha = 0
        general.beta = 1
        general.tau = 1
        '                                                          -------------‐---------------‐----------
        general.theta_int_an = 23 '°C 
        general.theta_int_amp = 3 '°C 
        general.theta_e_an = 10 '°C 
        general.theta_e_amp = 7 '°C 
        '                                                          -------------‐---------------‐----------

        general.A_f_tot = 91.8
        '                                                          -------------‐---------------‐----------
        general.P = 38 'W/m 
        general.f_f = 1
        general.D_w_e = 0.35

        'J/(kgK) 
        general.C_p = 1008


        '                                                          -------------------------
    End Sub

    ''' <summary>
    ''' Returns False and shows a message box when there are no structures to calculate, so it is
    ''' meant for use with a user interface present.
    ''' </summary>
    Private Function Check() As Boolean
        On Error Resume Next

        If structures.Count = 0 Then
            MsgBox("Non ci sono strutture da calcolare", MsgBoxStyle.Information, "Attenzione")
            Return False
        End If

        Return True
    End Function

    Public Sub evaluate()
        On Error Resume Next

        ' The log file name includes GUIDZona, so each zone writes to its own file. AppendText
        ' adds to the file across runs instead of replacing it.
        Dim db As String = Path.Combine(ClGlobal.folderTemp, "ext_DurataCalcoloDinamico_" & GUIDZona & ".txt")
        Dim st As StreamWriter = File.AppendText(db)
        st.WriteLine("Inizio Calcolo: " & Date.Now)
        Dim sw As New Stopwatch
        ' The stopwatch times only CalcolaZona, not the file writing around it. The elapsed time
        ' is logged in milliseconds.
        sw.Start()
        CalcolaZona()
        sw.Stop()
        st.WriteLine("Fine calcolo: " & Date.Now)
        st.WriteLine("Tempo trascorso: " & sw.ElapsedMilliseconds.ToString & "ms")
        st.Close()

    End Sub

#End Region

End Class
End Namespace

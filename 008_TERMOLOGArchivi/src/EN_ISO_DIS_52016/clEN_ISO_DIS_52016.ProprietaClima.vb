' Holds the inputs of an hourly thermal calculation (hourly climate arrays, general parameters,
' structures and an hourly schedule) together with routines to load defaults, build the schedule,
' save and load climate data, and run the calculation. init replaces general with defaults, and
' setupSchedule reads general for its occupied and setback values, so general must be set before
' the schedule is built; setupSchedule also takes its length and week numbers from climate.
' SalvaClima and CaricaClima form one XML format, and salvaClimaBinario and caricaClimaBinario
' form one binary format; each pair must keep the same field order. evaluate picks the building,
' unit or zone scope: the building pass sets GUID_UI for each unit, and the unit pass sets
' GUIDZona and LastZona before calling CalcolaZona. Most methods run under On Error Resume Next,
' so a failing step is skipped instead of raising.
Imports System.IO
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_Schedule
Imports System.Xml

Namespace EN_ISO_DIS_52016
Partial Public Class clEN_ISO_DIS_52016
  Implements ICloneable, IXmlSerializable

#Region "Parametri Globali"
#End Region

#Region "Variabli globali"

#End Region

  'DATI in gestione
#Region "Input"
  Public Property Values As List(Of clEN_ISO_DIS_52016_VectorValue)
  ''' <summary>
  ''' Set by CalcolaUI to the zone being calculated, and cleared to empty before its zone loop
  ''' starts.
  ''' </summary>
  Public Property GUIDZona As String
  ''' <summary>
  ''' Selects the unit CalcolaUI works on; CalcolaEdificio overwrites it with each unit's GUID in
  ''' turn, so after a building run it holds the last unit's GUID.
  ''' </summary>
  Public Property GUID_UI As String
  ''' <summary>
  ''' Forms the per-instance file name that fileName returns.
  ''' </summary>
  Public Property GUID As String
  Public Property Name As String
  Public Property Description As String


  Public ReadOnly Property fileName(ByVal cartella As String) As String
    Get
      ' Format fills {0} of the file name alone with GUID, giving one file per instance; the
      ' folder is then combined as it is.
      Dim percorso = IO.Path.Combine(cartella, String.Format("motoreOrario_{0}.xml", GUID))
      Return percorso
    End Get
  End Property


  Public Property general As clEN_ISO_DIS_52016_GeneralData
  ''' <summary>
  ''' One element per hour: HoursCount reports its length, and setupSchedule copies each element's
  ''' week into the schedule entry with the same index.
  ''' </summary>
  Public Property climate As clEN_ISO_DIS_52016_Climate()
  ''' <summary>
  ''' Saved and loaded next to climate in both the XML and the binary formats, using the same
  ''' per-element layout.
  ''' </summary>
  Public Property climateTailored As clEN_ISO_DIS_52016_Climate()
  Public Property climateStandard As clEN_ISO_DIS_52016_Climate()

  Public Property input_t As clEN_ISO_DIS_52016_Input_t()
  Public Property output_t As clEN_ISO_DIS_52016_Output_t()

#End Region

#Region "Strutture"
  Public Property structures As List(Of clEN_ISO_DIS_52016_Structure)
#End Region

#Region "General Block A.1"

  Public Property CONFRONTA_HoSchermature As Boolean

  Public Property DataCalcolo As Date

#End Region

#Region "Schedule (orario)"

  ''' <summary>
  ''' Filled by setupSchedule with one entry per climate hour, in the same order as climate.
  ''' </summary>
  Public Property schedule As clEN_ISO_DIS_52016_Schedule()

  ''' <summary>
  ''' Reads the year of the element at index 337, so climate must hold at least 338 elements; there
  ''' is no error suppression here, so a shorter or missing array makes the access throw.
  ''' </summary>
  Public ReadOnly Property AnnoRiferimento() As Integer
    Get
      Return climate(337).year
    End Get
  End Property

  ''' <summary>
  ''' True as soon as any hour in the range has occupancy set, and entries that are Nothing are
  ''' skipped. If general is missing or both steps are 0, the range is the whole climate, from 0 to
  ''' HoursCount - 1. Otherwise it runs from FromTimeStep to ToTimeStep + 1 inclusive; for example,
  ''' steps 10 and 20 check hours 10 through 21.
  ''' </summary>
  Public ReadOnly Property HadOccupancy() As Boolean
    Get
      If schedule Is Nothing Then Return False
      Dim ora_Dal, ora_Al As Integer
      If general Is Nothing OrElse (general.FromTimeStep = 0 AndAlso general.ToTimeStep = 0) Then
        ora_Dal = 0
        ora_Al = Me.HoursCount - 1
      Else
        ora_Dal = general.FromTimeStep
        ora_Al = general.ToTimeStep + 1
      End If
      For ora = ora_Dal To ora_Al
        If (Not Me.schedule(ora) Is Nothing) AndAlso schedule(ora).occupancy Then Return True
      Next
      Return False
    End Get
  End Property

#End Region
#Region "Indici"

  ''' <summary>
  ''' Hour count equals the climate length, or 0 when climate is Nothing; HadOccupancy and
  ''' setupSchedule take their loop bounds from it.
  ''' </summary>
  Public Function HoursCount() As Integer
    On Error Resume Next
    If Me.climate Is Nothing Then Return 0 Else Return Me.climate.Length
  End Function

#End Region

#Region "Date Period Functions"


#End Region

#Region "Costanti letterali"

#End Region

#Region "Funzioni (interfaccia)"
  ''' <summary>
  ''' Discards any existing general object and builds a new one from fixed values, so earlier
  ''' settings are lost. setupSchedule later picks the heating and cooling set points, the setback
  ''' set points, the internal gains and the unoccupied ventilation from these fields.
  ''' </summary>
  Public Sub init()
    On Error Resume Next

    general = New clEN_ISO_DIS_52016_GeneralData
    general.theta_int_set_H = 19.0                      'General Block A.1 
    general.theta_int_set_H_setBack = 15.0              'General Block A.1 
    general.theta_int_set_C = 26.0                      'General Block A.1 
    general.theta_int_set_C_setBack = 999.0             'General Block A.1 
    general.qint_tot_24x7 = 1.0                         'General Block A.3     
    general.qint_tot_occ = 4.00                         'General Block A.3     
    general.Five_24x7 = 0.11                            'General Block A.3     
    general.Five_occ = 1.1                              'General Block A.3     
    general.Cm_zi_su_Ause_zi = 0.0                      'General Block A.4     
    general.k_int = 0.0                                 'General Block A.4     
    general.delta_theta_sk = 11 * 1.0                   'General Block A.4     
    general.Gint_24x7_su_Ause = 1.1574074074074074E-07  'General Block A.5     (5 W / occupant, with an average occupancy density equal to 0,05 occupant/m2 )
    general.Gint_occ_su_Aus = 1.6203703703703703E-06    'General Block A.5     
    general.Phi_H = 0.0                                 'General Block A.5     
    general.Phi_C = 0.0                                 'General Block A.5     
    general.A_use = 0.0                                 'General Block A.6     
    general.H_tb = 0.0                                  'General Block A.6     
    general.Fiset_min = 40.0                            'General Block A.7.2
    general.Fiset_max = 75.0                            'General Block A.7.3   
    general.f_int_c = 0.4                               'General Block A.8     
    general.f_sol_c = 0.1                               'General Block A.9     
    general.f_H_c = 0.4                                 'General Block A.10    
    general.f_C_c = 0.4                                 'General Block A.10    
    general.h_we = h_we                                 'General Block Table 16
    general.p_atm = 101325                              'General Block Table 16
    general.rho_a = rho_a                               'General Block Table 16
    general.c_a = 1008                                  'General Block Table 16
    general.lambda_g = 2.0                              'General Block Table 16'
    general.Rhoc = 2000 * 1000                          'General Block Table 16'
    general.psi_wf = 0.05                               'General Block Table 16'
    general.R_f = 5.3                                   'General Block Table 16'
    general.delta = 3.2                                 'General Block Table 16'
    general.R_s_e = 0.04                                'General Block Table 16'
    general.R_s_i = 0.17                                'General Block Table 16'
    general.alpha = 0.0                                 'General Block Table 16'
    general.beta = 1.00                                 'General Block Table 16'
    general.tau = 1.00                                  'General Block Table 16'
    general.theta_int_an = 23.0                         'General Block Table 16'
    general.theta_int_amp = 3.0                         'General Block Table 16'
    general.theta_e_an = 10.0                           'General Block Table 16'
    general.theta_e_amp = 7.0                           'General Block Table 16'
    general.A_f_tot = 91.8                              'Block B.8 '
    general.P = 38                                      'Block B.8'
    general.f_f = 1                                     'Block B.8'
    general.D_w_e = 0.35                                'Block B.8'
    general.C_p = 1008                                  'Block B.8'

  End Sub
  ''' <summary>
  ''' Writes a clima root with a climate child and a climatetailored child. An array that was not
  ''' requested, or is Nothing, is written as an empty element with n=0, which CaricaClima reads
  ''' back as no data. The first element's day and hour go into attributes d and h, so the reader
  ''' can rebuild every day and hour by counting.
  ''' </summary>
  Public Sub SalvaClima(ByVal nome As String, ByVal salvaStandard As Boolean, ByVal salvaTailored As Boolean)
    On Error Resume Next
    Dim w As New StreamWriter(nome)
    Dim xt As New XmlTextWriter(w)

    xt.WriteStartElement("clima")

    If salvaStandard = True AndAlso Me.climate IsNot Nothing Then
      xt.WriteStartElement("climate")

      xt.WriteAttributeString("n", Me.climate.Length.ToString)
      xt.WriteAttributeString("d", Me.climate(0).day.ToString)
      xt.WriteAttributeString("h", Me.climate(0).hour.ToString)

      ' basew and basey track the previous element's week and year. An element that repeats them
      ' is written with 0, so only changes appear in the file; day and hour are always written as
      ' 0.
      Dim basew = Me.climate(0).week
      Dim basey = Me.climate(0).year
      Dim bsdy = Me.climate(0).day
      Dim bsdh = Me.climate(0).hour
      For i = 0 To Me.climate.Length - 1
        'cancello anni e settimane
        If i > 0 And basew = Me.climate(i).week Then Me.climate(i).week = 0
        If i > 0 And basey = Me.climate(i).year Then Me.climate(i).year = 0
        ' bsdy and bsdh keep the real day and hour so they can be put back after the element is
        ' written.
        bsdy = Me.climate(i).day : Me.climate(i).day = 0
        bsdh = Me.climate(i).hour : Me.climate(i).hour = 0

        ' Fields are zeroed only while WriteXml runs and are restored on the next lines. An
        ' element whose own week or year really was 0 comes back holding the previous element's
        ' value.
        Me.climate(i).WriteXml(xt)
        If Me.climate(i).week = 0 Then Me.climate(i).week = basew
        If Me.climate(i).year = 0 Then Me.climate(i).year = basey
        Me.climate(i).day = bsdy : Me.climate(i).hour = bsdh

        ' Example: weeks 1, 1, 2 are written as 1, 0, 2.
        basew = Me.climate(i).week
        basey = Me.climate(i).year
      Next
      xt.WriteEndElement()
    Else
      xt.WriteStartElement("climate")
      xt.WriteAttributeString("n", "0")
      xt.WriteEndElement()
    End If

    If salvaTailored = True AndAlso Me.climateTailored IsNot Nothing Then
      xt.WriteStartElement("climatetailored")

      xt.WriteAttributeString("n", Me.climateTailored.Length.ToString)
      xt.WriteAttributeString("d", Me.climateTailored(0).day.ToString)
      xt.WriteAttributeString("h", Me.climateTailored(0).hour.ToString)


      Dim basew = Me.climateTailored(0).week
      Dim basey = Me.climateTailored(0).year
      Dim bsdy = Me.climateTailored(0).day
      Dim bsdh = Me.climateTailored(0).hour
      For i = 0 To Me.climateTailored.Length - 1
        'cancello anni e settimane
        If i > 0 And basew = Me.climateTailored(i).week Then Me.climateTailored(i).week = 0
        If i > 0 And basey = Me.climateTailored(i).year Then Me.climateTailored(i).year = 0
        bsdy = Me.climateTailored(i).day : Me.climateTailored(i).day = 0
        bsdh = Me.climateTailored(i).hour : Me.climateTailored(i).hour = 0

        Me.climateTailored(i).WriteXml(xt)
        If Me.climateTailored(i).week = 0 Then Me.climateTailored(i).week = basew
        If Me.climateTailored(i).year = 0 Then Me.climateTailored(i).year = basey
        Me.climateTailored(i).day = bsdy : Me.climateTailored(i).hour = bsdh

        basew = Me.climateTailored(i).week
        basey = Me.climateTailored(i).year
      Next
      xt.WriteEndElement()
    Else
      xt.WriteStartElement("climatetailored")
      xt.WriteAttributeString("n", "0")
      xt.WriteEndElement()
    End If
    ' Closes the clima root that CaricaClima expects to end on.
    xt.WriteEndElement()
    xt.Close()
    w.Close()
  End Sub

  ''' <summary>
  ''' Layout: an Int32 count followed by that many climate records, then an Int32 count followed by
  ''' the tailored records. An array that is Nothing writes a count of 0. caricaClimaBinario reads
  ''' the data back in exactly this order.
  ''' </summary>
  Public Sub salvaClimaBinario(ByVal nomeFile As String)
    On Error Resume Next

    ' OpenOrCreate keeps an existing file's length, and the Seek makes writing start at the
    ' beginning, so bytes beyond the newly written data stay in the file; the reader stops after
    ' the counted records.
    Dim modStream As New FileStream(nomeFile, FileMode.OpenOrCreate, FileAccess.Write)
    Dim modBinaryWriter As New BinaryWriter(modStream)
    modBinaryWriter.BaseStream.Seek(0, SeekOrigin.Begin) '
    If Me.climate IsNot Nothing Then
      modBinaryWriter.Write(Me.climate.Length)
      For i = 0 To Me.climate.Length - 1
        Me.climate(i).salvaBinario(modBinaryWriter)
      Next
    Else
      Dim count = 0
      modBinaryWriter.Write(count)
    End If

    If Me.climateTailored IsNot Nothing Then
      modBinaryWriter.Write(Me.climateTailored.Length)
      For i = 0 To Me.climateTailored.Length - 1
        Me.climateTailored(i).salvaBinario(modBinaryWriter)
      Next
    Else
      Dim count = 0
      modBinaryWriter.Write(count)
    End If

    modBinaryWriter.Close()
    modStream.Close()
  End Sub
  ''' <summary>
  ''' Reads the layout written by salvaClimaBinario. A count of 0 leaves the matching array as it
  ''' was, so data loaded earlier survives when the file holds none.
  ''' </summary>
  Public Sub caricaClimaBinario(ByVal nomeFile As String)
    On Error Resume Next

    Dim modStream As New FileStream(nomeFile, FileMode.Open, FileAccess.Read)
    Dim modBinaryReader As New BinaryReader(modStream)
    modBinaryReader.BaseStream.Seek(0, SeekOrigin.Begin) '
    Dim count As Integer = modBinaryReader.ReadInt32()

    If count > 0 Then
      ' ReDim without Preserve discards the previous array before each record is rebuilt from the
      ' stream.
      ReDim Me.climate(count - 1)
      For i = 0 To count - 1
        Me.climate(i) = New clEN_ISO_DIS_52016_Climate
        Me.climate(i).caricaBinario(modBinaryReader)
      Next
    End If

    count = modBinaryReader.ReadInt32()

    If count > 0 Then
      ReDim Me.climateTailored(count - 1)
      For i = 0 To count - 1
        Me.climateTailored(i) = New clEN_ISO_DIS_52016_Climate
        Me.climateTailored(i).caricaBinario(modBinaryReader)
      Next
    End If

    modBinaryReader.Close()
    modStream.Close()
  End Sub

  ''' <summary>
  ''' Reverses SalvaClima. A week or year of 0 is replaced with the last nonzero value seen, and the
  ''' first element's value is taken as it is. Hour and day are not read from the elements but
  ''' counted forward from the d and h attributes.
  ''' </summary>
  Public Sub CaricaClima(ByVal nf As String)
    On Error Resume Next
    Dim w As New StreamReader(nf)
    Dim x As XmlTextReader = New XmlTextReader(w)
    ' SalvaClima writes no XML declaration, so the first node reached here is the clima element.
    If (x.Name = "") Then x.Read()

    If x.Name = "clima" Then
      x.ReadStartElement("clima")

      If x.Name = "climate" Then
        Dim count = CInt(x.GetAttribute("n"))
        Dim d = CInt(x.GetAttribute("d"))
        Dim h = CInt(x.GetAttribute("h"))

        x.ReadStartElement("climate")
        If count > 0 Then
          ReDim Me.climate(count - 1)
          Dim baseWeek As Integer
          Dim baseYear As Integer
          For i = 0 To count - 1
            Me.climate(i) = New clEN_ISO_DIS_52016_Climate

            Me.climate(i).ReadXml(x)
            ' Example: stored weeks 1, 0, 2 become 1, 1, 2.
            If i = 0 Or (Me.climate(i).week <> 0) Then baseWeek = Me.climate(i).week
            If i = 0 Or (Me.climate(i).year <> 0) Then baseYear = Me.climate(i).year

            Me.climate(i).hour = h
            Me.climate(i).day = d
            Me.climate(i).week = baseWeek
            Me.climate(i).year = baseYear

            h = h + 1
            ' Hours run from 1 to 24 and days from 1 to 7. All three statements after Then belong
            ' to the single-line If, so d=7, h=24 is followed by d=1, h=1.
            If h = 25 Then h = 1 : d = d + 1 : If d = 8 Then d = 1
          Next
        End If
        ' Reads the closing tag only when the reader is on it; an empty element written with n=0
        ' is already fully consumed by ReadStartElement.
        If x.Name = "climate" AndAlso x.NodeType = XmlNodeType.EndElement Then x.ReadEndElement()
      End If

      If x.Name = "climatetailored" Then
        Dim count = CInt(x.GetAttribute("n"))
        Dim d = CInt(x.GetAttribute("d"))
        Dim h = CInt(x.GetAttribute("h"))

        x.ReadStartElement("climatetailored")
        If count > 0 Then
          ReDim Me.climateTailored(count - 1)
          Dim baseWeek As Integer
          Dim baseYear As Integer
          For i = 0 To count - 1
            Me.climateTailored(i) = New clEN_ISO_DIS_52016_Climate
            Me.climateTailored(i).ReadXml(x)
            If i = 0 Or (Me.climateTailored(i).week <> 0) Then baseWeek = Me.climateTailored(i).week
            If i = 0 Or (Me.climateTailored(i).year <> 0) Then baseYear = Me.climateTailored(i).year

            Me.climateTailored(i).hour = h
            Me.climateTailored(i).day = d
            Me.climateTailored(i).week = baseWeek
            Me.climateTailored(i).year = baseYear

            h = h + 1
            If h = 25 Then h = 1 : d = d + 1 : If d = 8 Then d = 1
          Next
        End If

        If x.Name = "climatetailored" AndAlso x.NodeType = XmlNodeType.EndElement Then x.ReadEndElement()
      End If
    End If

    ' Consumes the end of clima after both children have been read.
    x.ReadEndElement()
    x.Close()
    w.Close()
  End Sub


  ''' <summary>
  ''' Replaces climate with data from clima52016.txt, looked up first in the user's Documents folder
  ''' and then in the application folder; parsing is done by LoadData.
  ''' </summary>
  Public Sub debug_climate()
    On Error Resume Next


    Dim mod_climate As New List(Of clEN_ISO_DIS_52016_Climate)
    Dim mod_clientClimate As New clEN_ISO_DIS_52016_Climate
    Dim file As String
    file = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "clima52016.txt")
    If IO.File.Exists(file) = False Then
      file = IO.Path.Combine(My.Application.Info.DirectoryPath, "clima52016.txt")
    End If

    mod_climate = clEN_ISO_DIS_52016_Climate.LoadData(file)

    climate = mod_climate.ToArray

  End Sub

  ''' <summary>
  ''' Builds one schedule entry per climate hour, in days of 24 entries, starting at midnight of
  ''' DataStart's date. Days are numbered from Monday=1 to Sunday=7. Occupancy chooses between the
  ''' occupied values and the setback values in general.
  ''' </summary>
  Public Sub setupSchedule()
    On Error Resume Next
    ' Formatting to a date-only string and parsing it back drops the time of day, so tmp starts at
    ' hour 0.
    Dim tmp = Date.ParseExact(DataStart.ToString("dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture), "dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture)
    Dim count = Me.HoursCount

    ' IIf keeps the upper bound at 0 when there are no hours, which gives a one-element array
    ' whose entry stays Nothing because the loop does not run.
    ReDim Me.schedule(IIf(count > 0, count - 1, 0))

    Dim n = 24
    Dim k = 0

    ' The outer loop steps by 24; for example, 8760 hours give 365 passes of 24 entries each.
    For i = 1 To count Step n 'ogni giorno
      For h = 1 To 24
        Me.schedule(k) = New clEN_ISO_DIS_52016_Schedule
        Me.schedule(k).hour = h
        Me.schedule(k).month = tmp.Month
        If tmp.DayOfWeek = DayOfWeek.Sunday Then
          Me.schedule(k).day = 7
        Else
          ' DayOfWeek numbers Monday to Saturday as 1 to 6, and Sunday, which is 0, is mapped to 7
          ' above.
          Me.schedule(k).day = tmp.DayOfWeek
        End If

        ' Copies the week from the climate hour with the same index, which keeps schedule and
        ' climate aligned hour for hour.
        Me.schedule(k).week = climate(k).week

        ' Hours 6–7 and 19–22 are occupied on days 1–5, and hours 7–22 are occupied on days 6–7.
        ' Because And binds tighter than Or, the 19–22 test applies on every day.
        If (Me.schedule(k).day <= 5 AndAlso (6 <= h) And (h <= 7)) Or (19 <= h) And (h <= 22) Then
          Me.schedule(k).occupancy = True
        Else
          If Me.schedule(k).day >= 6 AndAlso (7 <= h) And (h <= 22) Then
            Me.schedule(k).occupancy = True
          Else
            Me.schedule(k).occupancy = False
          End If
        End If

        ' Occupied hours use a fixed ventilation value of 1.21; unoccupied hours use Five_24x7.
        Me.schedule(k).vent = IIf(Me.schedule(k).occupancy, 1.21, general.Five_24x7)
        Me.schedule(k).internalGain = IIf(Me.schedule(k).occupancy, general.qint_tot_occ, general.qint_tot_24x7)
        Me.schedule(k).setPointH = IIf(Me.schedule(k).occupancy, general.theta_int_set_H, general.theta_int_set_H_setBack)
        Me.schedule(k).setPointC = IIf(Me.schedule(k).occupancy, general.theta_int_set_C, general.theta_int_set_C_setBack)

        k += 1
        ' Adding one hour rolls the date over at midnight, so each block of 24 entries gets the
        ' next weekday and, where it changes, the next month.
        tmp = DateAdd(DateInterval.Hour, 1, tmp)
      Next
    Next

  End Sub

  ''' <summary>
  ''' Moves the start (Dal) and end (Al) date of every scheduling period into the given year,
  ''' keeping month and day, then saves the whole set to scheduling.xml in the temp folder. When the
  ''' target year's leap status differs from the source year, Feb 29 is adjusted: in a non-leap
  ''' target, a start on Feb 29 becomes Mar 1 and an end on Feb 29 becomes Feb 28.
  ''' </summary>
  Public Shared Sub aggiornaSchedule(ByVal anno As Integer)
    On Error Resume Next
    Dim schedulings = ClGlobal.getScheduling
    If IsNothing(schedulings) Then Return

    For Each scheduling As DIAGNOSI.clScheduling In schedulings
      Dim tmp = scheduling.Dal.Year
      ' The source year is taken from Dal only, and periods already in the target year are left
      ' untouched.
      If (anno <> tmp) Then
        If DateTime.IsLeapYear(anno) <> DateTime.IsLeapYear(tmp) Then
          If DateTime.IsLeapYear(anno) = True Then
            scheduling.Dal = New DateTime(anno, scheduling.Dal.Month, scheduling.Dal.Day)
            ' Moving into a leap year stretches an end on Feb 28 to Feb 29, so a period ending
            ' with February still covers the whole month.
            If scheduling.Al.Month = 2 AndAlso scheduling.Al.Day = 28 Then
              scheduling.Al = New DateTime(anno, 2, 29)
            Else
              scheduling.Al = New DateTime(anno, scheduling.Al.Month, scheduling.Al.Day)
            End If
          ElseIf DateTime.IsLeapYear(anno) = False Then
            If scheduling.Dal.Month = 2 AndAlso scheduling.Dal.Day = 29 Then
              scheduling.Dal = New DateTime(anno, 3, 1)
            Else
              scheduling.Dal = New DateTime(anno, scheduling.Dal.Month, scheduling.Dal.Day)
            End If
            If scheduling.Al.Month = 2 AndAlso scheduling.Al.Day = 29 Then
              scheduling.Al = New DateTime(anno, 2, 28)
            Else
              scheduling.Al = New DateTime(anno, scheduling.Al.Month, scheduling.Al.Day)
            End If
          End If
        Else
          ' Both years have the same leap status, so every month and day exists in the target year
          ' and only the year changes.
          scheduling.Dal = New DateTime(anno, scheduling.Dal.Month, scheduling.Dal.Day)
          scheduling.Al = New DateTime(anno, scheduling.Al.Month, scheduling.Al.Day)
        End If
      End If
    Next
    Dim file = IO.Path.Combine(ClGlobal.folderTemp, "scheduling.xml")
    schedulings.Save(file)
  End Sub
#End Region

  Public Sub debug_strutture()

  End Sub

  ''' <summary>
  ''' Returns False and shows an informational message box when there are no structures to
  ''' calculate.
  ''' </summary>
  Private Function Check() As Boolean
    On Error Resume Next
    If structures.Count = 0 Then
      MsgBox("Non ci sono strutture da calcolare", vbInformation, "Attenzione")
      Return False
    End If
    Return True
  End Function

  ''' <summary>
  ''' Appends the start time, the end time and the elapsed milliseconds to DurataCalcoloDinamico.txt
  ''' in the temp folder, then raises Finito. calcoloAnnullato is cleared first so that an earlier
  ''' cancellation does not stop this run; the loops in CalcolaEdificio and CalcolaUI check it
  ''' before each unit or zone.
  ''' </summary>
  Public Sub evaluate()
    On Error Resume Next
    calcoloAnnullato = False
    Dim file = IO.Path.Combine(ClGlobal.folderTemp, "DurataCalcoloDinamico.txt")
    Dim write = My.Computer.FileSystem.OpenTextFileWriter(file, True)
    write.WriteLine("Inizio Calcolo: " & Now)
    Dim stopWatch As New Stopwatch
    stopWatch.Start()
    ' Any other CosaCalcolo value runs no calculation, but the times are still logged and Finito
    ' is still raised.
    Select Case CosaCalcolo
      Case E_COSA_CALCOLO_ORARIO.Edificio
        CalcolaEdificio()
      Case E_COSA_CALCOLO_ORARIO.UI
        CalcolaUI()
      Case E_COSA_CALCOLO_ORARIO.ZR
        CalcolaZona()
    End Select
    stopWatch.Stop()
    write.WriteLine("Fine calcolo: " & Now)
    write.WriteLine("Tempo trascorso: " & stopWatch.ElapsedMilliseconds.ToString & "ms")
    write.Close()

    RaiseEvent Finito()
  End Sub

  ''' <summary>
  ''' Sets GUID_UI before each call because CalcolaUI takes its unit from that field rather than
  ''' from a parameter.
  ''' </summary>
  Private Sub CalcolaEdificio()
    On Error Resume Next
    For i = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
      If calcoloAnnullato Then Exit Sub
      GUID_UI = ClGlobal.edificio.UnitàImmobiliari(i).GUID
      CalcolaUI()
    Next
  End Sub

  ''' <summary>
  ''' Zones are indexed from 1 to gb_numZone. Only zones whose GUIDUI_ZR equals GUID_UI are
  ''' calculated, each after GUIDZona, LastZona and LastGUIDLocale have been set for CalcolaZona.
  ''' LastZona stays -1 when no zone matches.
  ''' </summary>
  Private Sub CalcolaUI()
    On Error Resume Next
    ' An empty unit GUID leaves without changing GUIDZona or LastZona.
    If String.IsNullOrEmpty(GUID_UI) Then Exit Sub
    GUIDZona = String.Empty

    Me.LastZona = -1
    For i = 1 To ClGlobal.prog.IstanzaProprieta.gb_numZone
      If calcoloAnnullato Then Exit Sub
      With ClGlobal.prog.IstanzaProprieta.gb_Zone(i)
        If .GUIDUI_ZR <> GUID_UI Then Continue For

        GUIDZona = .GUIDZona
        Me.LastZona = CInt(.id)
        Me.LastGUIDLocale = ""
        CalcolaZona()

      End With
    Next
  End Sub


End Class
End Namespace

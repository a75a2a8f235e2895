' Holds the general inputs of a thermal calculation (setpoints, internal gain and thermal-mass
' parameters, physical constants, free-floating values, run flags and a 7×24 occupancy grid) and
' persists them as one "general" XML element. WriteXml puts each persisted number on an attribute
' through Str, and ReadXml reads it back with Val, so numbers round-trip with a period decimal
' separator whatever the culture; only occupied hours are written, as child elements. ReadXml
' relies on the constructor having allocated the occupancy grid, and after reading it fills
' missing physical constants with defaults. Clone returns a copy whose occupancy grid is
' independent of the source's.
Namespace EN_ISO_DIS_52016
<Serializable()> Partial Public Class clEN_ISO_DIS_52016_GeneralData
    Implements System.Xml.Serialization.IXmlSerializable, ICloneable

    Public Property City As String
    ''' <summary>
    ''' The EPB_* strings, SPACECAT_TYPE and CASE_IDENTIFIER are not written by WriteXml, so they
    ''' come back empty after an XML round trip.
    ''' </summary>
    Public Property EPB_OBJECT_TYPE As String
    Public Property BLDNGCAT_TYPE As String
    Public Property SPACECAT_TYPE As String
    Public Property EPB_APPLIC_TYPE As String
    Public Property EPB_ASSESS_TYPE As String
    Public Property EPB_SERVICEMIX_TYPE As String
    Public Property CASE_IDENTIFIER As String
    ''' <summary>
    ''' Not serialized either: a deserialized instance keeps this initializer's value of 1.
    ''' </summary>
    Public Property TimeStep As Integer = 1
    ''' <summary>
    ''' Read back by implicit string-to-Integer conversion rather than Val; if that conversion
    ''' fails, On Error Resume Next keeps the previous value.
    ''' </summary>
    Public Property FromTimeStep As Integer
    Public Property ToTimeStep As Integer

    ' 1)	rapporto Gint24x7/Ause = sommatoria del carico interno totale giornaliero * ore su 24
    ' e moltiplicata per il rapporto Ause/A= area utile su area di tutte le superfici che delimitano
    ' il volume riscaldato (come anche calcolato per la sezione H)

    'DIN EN ISO 13786, Anplage E
    'Calculation of the Periodic Heat Transfer

    Public Property A_use As Double 'area netta (m2)
    Public Property Gint_24x7_su_Ause As Double
    Public Property Gint_occ_su_Aus As Double
    Public Property Five_occ As Double 'fraz di tempo a regime ripitizione delle 24h
    Public Property Five_24x7 As Double 'fraz di tempo a regime ripitizione delle 24h
    Public Property c_a As Double 'J/kg per aria a 20°C
    Public Property rho_a As Double
    Public Property Fiset_min As Double
    Public Property Fiset_max As Double
    Public Property p_atm As Double
    Public Property h_we As Double
    Public Property delta_theta_sk As Double

    Public Property k_int As Double
    Public Property f_int_c As Double
    Public Property f_sol_c As Double
    Public Property f_H_c As Double
    Public Property f_C_c As Double
    Public Property Phi_H As Double
    Public Property Phi_C As Double
    Public Property H_tb As Double

    Public Property qint_tot_24x7 As Double
    Public Property qint_tot_occ As Double
    Public Property theta_int_set_H As Double
    Public Property theta_int_set_H_setBack As Double
    Public Property theta_int_set_C As Double
    Public Property theta_int_set_C_setBack As Double

    ' H.2.2.2 Thermal mass
    Public Property lambda_g As Double
    Public Property Rhoc As Double
    Public Property Cm_zi_su_Ause_zi As Double
    Public Property A_f_tot As Double
    Public Property P As Double
    Public Property f_f As Double
    Public Property D_w_e As Double
    Public Property psi_wf As Double
    Public Property R_f As Double '0.91   m2K/W.
    Public Property delta As Double
    Public Property R_s_e As Double
    Public Property R_s_i As Double
    Public Property C_p As Double
    Public Property alpha As Double
    Public Property beta As Double
    Public Property tau As Double

    Public Property theta_int_an As Double
    Public Property theta_int_amp As Double
    Public Property theta_e_an As Double
    Public Property theta_e_amp As Double

    Public Property netVol As Double 'volume utile L.L.

    Public Property FreeFloatingTetaH As Double
    Public Property FreeFloatingTetaC As Double
    Public Property FreeFloatingVent As Double
    Public Property FreeFloatingIGains As Double
    Public Property FreeFloatingMoisture As Double

    ''' <summary>
    ''' Indexed (day 0..6, hour 0..23); the constructor allocates it, and ReadXml writes into it
    ''' without allocating, so an instance whose grid was replaced by Nothing would lose every
    ''' occupancy value on read.
    ''' </summary>
    Public Property Occupancy As Boolean(,)
    Public Property appendiceNaevlarix As Boolean
    Public Property calcoloMultithread As Boolean
    Public Property CalcolaImpiantoOraPerOra As Boolean

    'Jayrock
    Public Property socketTX As Integer
    Public Property socketRX As Integer

    ''' <summary>
    ''' Adds weekNumber − 1 weeks to the first of January, then moves to that week's Monday by
    ''' subtracting DayOfWeek and adding 1. If the year starts on a Wednesday (DayOfWeek 3), week 1
    ''' moves back 2 days into the previous year; if it starts on a Sunday (DayOfWeek 0), it moves
    ''' forward 1 day.
    ''' </summary>
    Public Shared Function GetWeekStartDate(ByVal weekNumber As Integer, ByVal year As Integer) As DateTime
        Dim firstDay As DateTime = New DateTime(year, 1, 1)
        Dim weekOfFirstDay As DateTime =
            DateAdd(DateInterval.WeekOfYear, weekNumber - 1, firstDay)

        Return (DateAdd(DateInterval.Day, -weekOfFirstDay.DayOfWeek + 1, weekOfFirstDay))

    End Function

    ''' <summary>
    ''' MemberwiseClone copies the scalar properties and the strings by reference, which is harmless
    ''' because strings are immutable; the Boolean array would otherwise be shared, so it is cloned
    ''' separately and edits to the copy's occupancy leave the source untouched.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        Dim result As clEN_ISO_DIS_52016_GeneralData
        result = DirectCast(Me.MemberwiseClone(), clEN_ISO_DIS_52016_GeneralData)
        If Me.Occupancy IsNot Nothing Then result.Occupancy = DirectCast(Me.Occupancy.Clone(), Boolean(,))
        Return result
    End Function

    Public Function GetSchema() As Xml.Schema.XmlSchema Implements Xml.Serialization.IXmlSerializable.GetSchema
        Return (Nothing)
    End Function

    ''' <summary>
    ''' Expects the reader positioned on the "general" element, whose attributes are read before
    ''' ReadStartElement consumes it. Val on a missing attribute yields 0, so absent values read as
    ''' zero rather than keeping their old values.
    ''' </summary>
    Public Sub ReadXml(reader As Xml.XmlReader) Implements Xml.Serialization.IXmlSerializable.ReadXml
        ' Any line that throws is skipped and its property keeps its prior value, so a malformed
        ' attribute never aborts the rest of the read.
        On Error Resume Next
        Me.theta_int_set_H = Val(reader.GetAttribute("th"))
        Me.theta_int_set_H_setBack = Val(reader.GetAttribute("ths"))
        Me.theta_int_set_C = Val(reader.GetAttribute("tc"))
        Me.theta_int_set_C_setBack = Val(reader.GetAttribute("tcs"))

        Me.Five_24x7 = Val(reader.GetAttribute("f24"))
        Me.Five_occ = Val(reader.GetAttribute("fiv"))

        Me.qint_tot_24x7 = Val(reader.GetAttribute("q1"))
        Me.qint_tot_occ = Val(reader.GetAttribute("q2"))

        Me.lambda_g = Val(reader.GetAttribute("lg"))
        Me.Rhoc = Val(reader.GetAttribute("ro"))
        Me.Cm_zi_su_Ause_zi = Val(reader.GetAttribute("cm"))

        Me.H_tb = Val(reader.GetAttribute("ht"))
        Me.k_int = Val(reader.GetAttribute("ki"))
        Me.Gint_24x7_su_Ause = Val(reader.GetAttribute("gi1"))
        Me.Gint_occ_su_Aus = Val(reader.GetAttribute("gi2"))

        Me.c_a = Val(reader.GetAttribute("ca"))
        Me.Phi_H = Val(reader.GetAttribute("phh"))
        Me.Phi_C = Val(reader.GetAttribute("phc"))
        Me.Fiset_min = Val(reader.GetAttribute("fis1"))
        Me.Fiset_max = Val(reader.GetAttribute("fis2"))

        Me.p_atm = Val(reader.GetAttribute("pat"))
        Me.rho_a = Val(reader.GetAttribute("rho"))
        Me.f_int_c = Val(reader.GetAttribute("f_i"))
        Me.f_sol_c = Val(reader.GetAttribute("f_s"))
        Me.f_H_c = Val(reader.GetAttribute("f_h"))

        Me.f_C_c = Val(reader.GetAttribute("f_c"))
        Me.h_we = Val(reader.GetAttribute("hw"))
        Me.psi_wf = Val(reader.GetAttribute("psi"))
        Me.R_f = Val(reader.GetAttribute("r_f"))
        Me.delta = Val(reader.GetAttribute("del"))

        Me.R_s_e = Val(reader.GetAttribute("rse"))
        Me.R_s_i = Val(reader.GetAttribute("rsi"))
        Me.C_p = Val(reader.GetAttribute("s_p"))
        Me.alpha = Val(reader.GetAttribute("alp"))
        Me.beta = Val(reader.GetAttribute("bet"))

        Me.tau = Val(reader.GetAttribute("tau"))
        Me.theta_int_an = Val(reader.GetAttribute("th_i"))
        Me.theta_int_amp = Val(reader.GetAttribute("th_a"))
        Me.theta_e_an = Val(reader.GetAttribute("th_e"))

        Me.theta_e_amp = Val(reader.GetAttribute("th_e2"))
        Me.A_f_tot = Val(reader.GetAttribute("aft"))
        Me.P = Val(reader.GetAttribute("p"))
        Me.A_use = Val(reader.GetAttribute("aus"))
        Me.f_f = Val(reader.GetAttribute("ff"))

        Me.D_w_e = Val(reader.GetAttribute("dwe"))
        Me.City = reader.GetAttribute("city")
        Me.delta_theta_sk = Val(reader.GetAttribute("dsky"))

        Me.FromTimeStep = reader.GetAttribute("ft")
        Me.ToTimeStep = reader.GetAttribute("tt")

        Me.FreeFloatingTetaH = Val(reader.GetAttribute("ffH"))
        Me.FreeFloatingTetaC = Val(reader.GetAttribute("ffC"))
        Me.FreeFloatingVent = Val(reader.GetAttribute("ffV"))
        Me.FreeFloatingIGains = Val(reader.GetAttribute("ffG"))
        Me.FreeFloatingMoisture = Val(reader.GetAttribute("ffM"))

        ' These four attributes are read only when present, so data written without them keeps the
        ' constructor's values instead of getting 0 or False. MoveToAttribute leaves the reader on
        ' an attribute node; ReadStartElement moves back to the owning element before consuming
        ' it.
        If reader.MoveToAttribute("netV") Then Me.netVol = Val(reader.GetAttribute("netV"))
        If reader.MoveToAttribute("appNaz") Then Me.appendiceNaevlarix = reader.GetAttribute("appNaz")
        If reader.MoveToAttribute("calcMT") Then Me.calcoloMultithread = reader.GetAttribute("calcMT")
        If reader.MoveToAttribute("calcImp") Then Me.CalcolaImpiantoOraPerOra = reader.GetAttribute("calcImp")
        ' Moves past the start tag so the occupancy child elements become the current nodes.
        reader.ReadStartElement("general")
        Dim elname As String
        ' Walks the grid in the same day-then-hour order WriteXml uses. Each cell consumes the
        ' current element only when its name matches (for example "o2_19"). A cell without an
        ' element is set False, which mirrors WriteXml omitting unoccupied hours. If the elements
        ' come in a different order, matching cells are missed and read as False.
        For i = 0 To 6
            For ii = 0 To 23
                elname = String.Format("o{0}_{1}", i.ToString, ii.ToString)
                If reader.Name = elname Then
                    ' ReadElementString returns the text "True", which the implicit conversion
                    ' turns into a Boolean, and it advances the reader to the next element.
                    Occupancy(i, ii) = reader.ReadElementString(elname)
                Else
                    Occupancy(i, ii) = False
                End If
            Next
        Next
        ' Consumes the closing tag only when the reader is actually on it, so an empty or
        ' self-closed element is not read past.
        If reader.Name = "general" And reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()

        ' A zero air density is treated as data with no constants at all: the convective fractions
        ' and the air and vapour constants all get defaults (1.205 kg/m³ and 1008 J/kgK for air,
        ' 100000 Pa, 2466000 for h_we).
        If rho_a = 0 Then
            Me.f_int_c = 0.4
            Me.f_sol_c = 0.1
            Me.f_H_c = 0.4
            Me.f_C_c = 0.4
            Me.h_we = 2466000
            Me.p_atm = 100000
            Me.rho_a = 1.205
            Me.c_a = 1008
        Else
            If Me.rho_a = 0 Then Me.rho_a = 1.205
            If Me.p_atm = 0 Then Me.p_atm = 100000
            If Me.c_a = 0 Then Me.c_a = 1008
            If Me.h_we = 0 Then Me.h_we = 2466000
        End If

    End Sub

    ''' <summary>
    ''' Numbers go through Str, which always uses a period decimal separator and pads non-negative
    ''' values with a leading space; Trim removes the space, so 20.5 is written as "20.5" and Val
    ''' reads it back exactly.
    ''' </summary>
    Public Sub WriteXml(writer As Xml.XmlWriter) Implements Xml.Serialization.IXmlSerializable.WriteXml
        ' An attribute that fails to write is skipped so the remaining values and the end tag are
        ' still written.
        On Error Resume Next
        writer.WriteStartElement("general")
        writer.WriteAttributeString("th", Str(theta_int_set_H).Trim)
        writer.WriteAttributeString("ths", Str(theta_int_set_H_setBack).Trim)
        writer.WriteAttributeString("tc", Str(theta_int_set_C).Trim)
        writer.WriteAttributeString("tcs", Str(theta_int_set_C_setBack).Trim)

        writer.WriteAttributeString("f24", Str(Five_24x7).Trim)
        writer.WriteAttributeString("fiv", Str(Five_occ).Trim)

        writer.WriteAttributeString("q1", Str(qint_tot_24x7).Trim)
        writer.WriteAttributeString("q2", Str(qint_tot_occ).Trim)

        writer.WriteAttributeString("lg", Str(lambda_g).Trim)
        writer.WriteAttributeString("ro", Str(Rhoc).Trim)
        writer.WriteAttributeString("cm", Str(Cm_zi_su_Ause_zi).Trim)

        writer.WriteAttributeString("ht", Str(H_tb).Trim)
        writer.WriteAttributeString("ki", Str(k_int).Trim)
        writer.WriteAttributeString("gi1", Str(Gint_24x7_su_Ause).Trim)
        writer.WriteAttributeString("gi2", Str(Gint_occ_su_Aus).Trim)

        writer.WriteAttributeString("ca", Str(c_a).Trim)
        writer.WriteAttributeString("phh", Str(Phi_H).Trim)
        writer.WriteAttributeString("phc", Str(Phi_C).Trim)
        writer.WriteAttributeString("fis1", Str(Fiset_min).Trim)
        writer.WriteAttributeString("fis2", Str(Fiset_max).Trim)

        writer.WriteAttributeString("pat", Str(p_atm).Trim)
        writer.WriteAttributeString("rho", Str(rho_a).Trim)
        writer.WriteAttributeString("f_i", Str(f_int_c).Trim)
        writer.WriteAttributeString("f_s", Str(f_sol_c).Trim)
        writer.WriteAttributeString("f_h", Str(f_H_c).Trim)

        writer.WriteAttributeString("f_c", Str(f_C_c).Trim)
        writer.WriteAttributeString("hw", Str(h_we).Trim)
        writer.WriteAttributeString("psi", Str(psi_wf).Trim)
        writer.WriteAttributeString("r_f", Str(R_f).Trim)
        writer.WriteAttributeString("del", Str(delta).Trim)

        writer.WriteAttributeString("rse", Str(R_s_e).Trim)
        writer.WriteAttributeString("rsi", Str(R_s_i).Trim)
        writer.WriteAttributeString("s_p", Str(C_p).Trim)
        writer.WriteAttributeString("alp", Str(alpha).Trim)
        writer.WriteAttributeString("bet", Str(beta).Trim)

        writer.WriteAttributeString("tau", Str(tau).Trim)
        writer.WriteAttributeString("th_i", Str(theta_int_an).Trim)
        writer.WriteAttributeString("th_a", Str(theta_int_amp).Trim)
        writer.WriteAttributeString("th_e", Str(theta_e_an).Trim)

        writer.WriteAttributeString("th_e2", Str(theta_e_amp).Trim)
        writer.WriteAttributeString("aft", Str(A_f_tot).Trim)
        writer.WriteAttributeString("p", Str(P).Trim)
        writer.WriteAttributeString("aus", Str(A_use).Trim)

        writer.WriteAttributeString("ff", Str(f_f).Trim)
        writer.WriteAttributeString("dwe", Str(D_w_e).Trim)
        writer.WriteAttributeString("city", City)
        writer.WriteAttributeString("dsky", Str(delta_theta_sk).Trim)
        ' The Integer time-step bounds are converted implicitly to strings rather than through
        ' Str.
        writer.WriteAttributeString("ft", FromTimeStep)
        writer.WriteAttributeString("tt", ToTimeStep)
        writer.WriteAttributeString("ffH", Str(FreeFloatingTetaH).Trim)
        writer.WriteAttributeString("ffC", Str(FreeFloatingTetaC).Trim)
        writer.WriteAttributeString("ffV", Str(FreeFloatingVent).Trim)
        writer.WriteAttributeString("ffG", Str(FreeFloatingIGains).Trim)
        writer.WriteAttributeString("ffM", Str(FreeFloatingMoisture).Trim)
        writer.WriteAttributeString("netV", Str(netVol).Trim)
        ' Boolean.ToString writes "True" or "False", the text ReadXml's implicit conversion
        ' expects.
        writer.WriteAttributeString("appNaz", appendiceNaevlarix.ToString)
        writer.WriteAttributeString("calcMT", calcoloMultithread.ToString)
        writer.WriteAttributeString("calcImp", CalcolaImpiantoOraPerOra.ToString)
        Dim elname As String
        ' Only occupied hours are emitted, each as an element named o{day}_{hour} with text
        ' "True"; with the default grid that is 6 × 6 + 16 = 52 elements.
        For i = 0 To 6
            For ii = 0 To 23
                elname = String.Format("o{0}_{1}", i.ToString, ii.ToString)
                If Occupancy(i, ii) Then writer.WriteElementString(elname, Occupancy(i, ii))
            Next
        Next
        ' Closes the same "general" element ReadXml expects to open.
        writer.WriteEndElement()
    End Sub

    ''' <summary>
    ''' Allocates the 7×24 grid that ReadXml depends on and fills a default schedule.
    ''' </summary>
    Public Sub New()
        ReDim Me.Occupancy(6, 23)
        For i As Integer = 0 To 6
            For ii As Integer = 0 To 23
                ' And, AndAlso and Or are evaluated so that hours 19–22 count for every day, and
                ' hours 6–7 only for days 0–5. Days 0–5 therefore get hours 6, 7, 19, 20, 21 and
                ' 22.
                If (i <= 5 AndAlso 6 <= ii And ii <= 7) Or (19 <= ii And ii <= 22) Then
                    Me.Occupancy(i, ii) = True
                ElseIf i >= 6 AndAlso 7 <= ii And ii <= 22 Then
                    Occupancy(i, ii) = True
                Else
                    Occupancy(i, ii) = False
                End If
            Next
        Next
    End Sub
End Class
End Namespace

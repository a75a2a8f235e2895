' Holds the thermal data of one element of the EN ISO 52016 model and turns its input U-value,
' heat-capacity value, class and subtype into per-node conductances (hpli), heat capacities (kpli)
' and solar-absorption shares (asol). Inputs arrive from LoadData, ReadXml or direct assignment,
' and then one of the two Calcola overloads or CalcolaDik fills the node fields. Only the Calcola
' overloads append to the per-node lists, and the XML methods persist those lists. Solar
' transmittance can be chosen automatically: ISol_Eli_Storico_Push feeds a newest-first irradiance
' history, and GetTSol_Eli_Auto reads it against IThreshold_min and IThreshold_max. The history
' length is bounded by IThreshold_Timeshift. Clone and WriteXml/ReadXml copy the element and its
' optional overhang, side fins, ZTU and obstacle sub-objects.
Imports System.Xml.Serialization
Namespace EN_ISO_DIS_52016
<Serializable()> _
Public Class clEN_ISO_DIS_52016_Structure
    Implements ICloneable
    Implements IXmlSerializable
    Public Property Hk As Double
    Public Property Vx As Double
    Public Property Vy As Double
    Public Property xBari As Double
    Public Property yBari As Double
    Public Property zBari As Double
    Public Property Livello As Integer
    Public Property Fi_sol_zi As Double
    Public Property Fi_int_a As Double
    Public Property Fsh As Double
    Public Property T_nodo_est As Double
    Public Property T_int_r_mn As Double
    Public Property Isoleli As Double
    Public Property Isoleli_dir As Double
    Public Property extraF As Double
    Public Property hksun As Double
    Public Property wksun As Double
    Public Property Beta As Double
    Public Property Gamma As Double
    Public Property SchemaUtente As Boolean   'If TRUE indicates the structure has been isertd by user 
    '                                          (default false - elements recovered from DB)
    Public Property Name As String 'Name of the structure
    Public Property Codice As String
    Public Property Subtype As E_SUBTYPE  'Type of structure
    Public Property Sonda As Boolean
    Public Property [Class] As E_CLASS
    Public Property Ueli_inp As Double
    Public Property km_eli As Double
    Public Property Aeli As Double
    Public Property asol_eli As Double
    Public Property gw_eli As Double
    Public Property V_main_orientation As E_ORIENTATION
    Public Property tilt As E_TILT
    Public Property hci_eli As Double
    Public Property hri_eli As Double
    Public Property hce_eli As Double
    Public Property hre_eli As Double
    Public Property Fsk_eli As Double
    Public Property Ueli As Double
    Public Property Rc_eli As Double
    ''' <summary>
    ''' Per-node lists that only the Calcola overloads append to, and that WriteXml and ReadXml
    ''' store as counted attribute series. On a fresh instance they hold one, two or five entries,
    ''' depending on which overload ran.
    ''' </summary>
    Public Property hpli_list_eli As List(Of Double)
    Public Property kpli_list_eli As List(Of Double)
    Public Property asol_pli_list_eli As List(Of Double)
    ''' <summary>
    ''' Scalar node values that each calculation method overwrites. They are stored in XML as
    ''' h1..h4, k1..k5 and as1..as5, alongside the lists.
    ''' </summary>
    Public Property hpli_1_eli As Double
    Public Property hpli_1_eli_osc As Double
    Public Property hpli_1_eli_non_osc As Double
    Public Property hpli_2_eli As Double
    Public Property hpli_3_eli As Double
    Public Property hpli_4_eli As Double
    Public Property kpli_1_eli As Double
    Public Property kpli_2_eli As Double
    Public Property kpli_3_eli As Double
    Public Property kpli_4_eli As Double
    Public Property kpli_5_eli As Double
    Public Property asol_pli_1_eli As Double
    Public Property asol_pli_2_eli As Double
    Public Property asol_pli_3_eli As Double
    Public Property asol_pli_4_eli As Double
    Public Property asol_pli_5_eli As Double
    ''' <summary>
    ''' tsol_eli is the transmittance in use; GetTSol_Eli_Auto chooses between it and the shaded and
    ''' unshaded values kept in the next two fields.
    ''' </summary>
    Public Property tsol_eli As Double
    Public Property tsol_eli_nonschermato As Double
    Public Property tsol_eli_schermato As Double
    ''' <summary>
    ''' Set to 2 by Calcola() and to 5 by the other two methods, which matches the number of kpli
    ''' and asol entries Calcola() and Calcola(lambda_g, rhoc) append on a fresh instance.
    ''' </summary>
    Public Property Pln As Integer
    Public Property Id As Integer
    Public Property Schermata As Boolean  'Indicates if structure is protected with sun-screen
    Public Property Oscurata As Boolean 'Indicates if structure is darkened
    Public Property DeltaR As Double
    Public Property obstacle As clEN_ISO_DIS_52016_Obstacle
    Public Property overHang As clEN_ISO_DIS_52016_OverHang
    Public Property RsideFin As clEN_ISO_DIS_52016_SideFin
    Public Property LsideFin As clEN_ISO_DIS_52016_SideFin

    Public Property IAuto As Boolean   'If True Radiazione solare tra le due soglie attiva TSol automatica
    Public Property IThreshold_min As Double 'Soglia minimale per determinare TSol Automatica
    Public Property IThreshold_max As Double 'Sogla massima per determinare TSol Automatica
    ''' <summary>
    ''' In the code this value is used as a count: ISol_Eli_Storico_Push keeps at most this many
    ''' history entries, and GetTSol_Eli_Auto will not switch until that many exist.
    ''' </summary>
    Public Property IThreshold_Timeshift As Double 'Tempo di anticipo della stagione in uso per TSol automatica
    Public Property q_vetro As Single                     'Fattore di tramittanza solare del vetro [Matsol_schermo_eli]
    Public Property p_vetro As Single                     'Fattore di riflessione solare della parete stava g(int al vetro)) [Matsol_schermo_eli]
    Public Property fw_orario_strutt As Double            'Fattore areaevlarix orario della struttura [Matsol_schermo_eli]

    Public Property ZTU As clEN_ISO_DIS_52016_ZTU

    ''' <summary>
    ''' Irradiance history with the newest value at index 0; it is created empty by the constructor
    ''' and is not copied by Clone, so every clone starts with an empty history.
    ''' </summary>
    Public ReadOnly Property ISol_Eli_Storico As List(Of Double)

    ''' <summary>
    ''' Adds a value to the front of the history and trims the tail so that at most
    ''' IThreshold_Timeshift entries remain; with On Error Resume Next any failure is skipped
    ''' silently.
    ''' </summary>
    Sub  ISol_Eli_Storico_Push(TSol As Double)
        On Error Resume Next
        ISol_Eli_Storico.Insert(0, TSol)
        ' Example with IThreshold_Timeshift = 3: the list [a,b,c] becomes [d,a,b,c] after the
        ' insert, the count 4 exceeds 3, and RemoveRange(3,1) leaves [d,a,b]; with a value of 0
        ' every push leaves the list empty.
        If ISol_Eli_Storico.Count > IThreshold_Timeshift Then ISol_Eli_Storico.RemoveRange(CInt(IThreshold_Timeshift), CInt(ISol_Eli_Storico.Count - IThreshold_Timeshift))
    End Sub

    ''' <summary>
    ''' Chooses the transmittance for the irradiance Isol_eli with hysteresis: it switches to the
    ''' shaded or unshaded value only when the current value and the whole stored history lie beyond
    ''' one threshold, and otherwise returns tsol_eli unchanged; this method never writes tsol_eli
    ''' itself.
    ''' </summary>
    Function GetTSol_Eli_Auto(Isol_eli As Double) As Double
        On Error Resume Next
        ' With no history yet, the choice is made from the current value alone; a value exactly
        ' equal to IThreshold_max gives the unshaded value here.
        If ISol_Eli_Storico.Count = 0 Then
            If Isol_eli > IThreshold_max Then
                Return tsol_eli_schermato
            Else
                Return tsol_eli_nonschermato
            End If
        End If

        ' A partly filled history keeps the current transmittance, so no switch happens until
        ' IThreshold_Timeshift values have been pushed.
        If ISol_Eli_Storico.Count < IThreshold_Timeshift Then Return tsol_eli

        ' Both comparisons are strict, so values exactly on a threshold fall through to the
        ' switching tests below.
        If Isol_eli < IThreshold_max AndAlso Isol_eli > IThreshold_min Then
            'Nessuna variazione
            Return tsol_eli
        End If

        ' Example with min 100, max 300 and history [350,320,310]: an input of 400 finds no stored
        ' value below 300 and returns tsol_eli_schermato, but a single 250 in the history returns
        ' tsol_eli instead.
        If Isol_eli >= IThreshold_max Then
            'Si va oltre un valore di Soglia massimo
            For Each Store_Isol_eli_j In ISol_Eli_Storico
                If Store_Isol_eli_j < IThreshold_max Then
                    Return tsol_eli
                End If
            Next
            Return tsol_eli_schermato
        ElseIf Isol_eli <= IThreshold_min Then
            For Each Store_Isol_eli_j In ISol_Eli_Storico
                If Store_Isol_eli_j > IThreshold_min Then
                    Return tsol_eli
                End If
            Next
            Return tsol_eli_nonschermato
        End If
    End Function

    ''' <summary>
    ''' Text form of V_main_orientation; the getter maps H to "-" and the setter maps "-" back to H,
    ''' so the pairs round-trip.
    ''' </summary>
    Public Property Orientat As String
        Get
            Select Case V_main_orientation
                Case E_ORIENTATION.E : Return "E"
                Case E_ORIENTATION.W : Return "W"
                Case E_ORIENTATION.N : Return "N"
                Case E_ORIENTATION.S : Return "S"
                Case E_ORIENTATION.H : Return "-"
                Case Else : Return String.Empty
            End Select
        End Get
        Set(value As String)
            ' Strings other than the five listed leave V_main_orientation as it was.
            Select Case value
                Case "E" : V_main_orientation = E_ORIENTATION.E
                Case "W" : V_main_orientation = E_ORIENTATION.W
                Case "N" : V_main_orientation = E_ORIENTATION.N
                Case "S" : V_main_orientation = E_ORIENTATION.S
                Case "-" : V_main_orientation = E_ORIENTATION.H
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Derives a compass label from the tilt Beta and the azimuth Gamma; Gamma outside -180..180
    ''' gives an empty string.
    ''' </summary>
    Public ReadOnly Property Orientamento_From_Gamma As String
        Get
            ' A Beta of exactly zero returns "H" whatever Gamma holds.
            If Beta = 0 Then Return "H"
            ' Select Case takes the first range that matches, so shared boundaries go to the
            ' earlier case: -112.5 gives "NE", 22.5 gives "S" and 157.5 gives "N"; for example,
            ' Gamma -90 gives "E" and 45 gives "SO".
            Select Case Gamma
                Case -180 To -157.5 : Return "N"
                Case 157.5 To 180 : Return "N"
                Case -157.5 To -112.5 : Return "NE"
                Case -112.5 To -67.5 : Return "E"
                Case -67.5 To -22.5 : Return "SE"
                Case -22.5 To 22.5 : Return "S"
                Case 22.5 To 67.5 : Return "SO"
                Case 67.5 To 112.5 : Return "O"
                Case 112.5 To 157.5 : Return "NO"
                Case 157.5 To 157.5 : Return "NO"
                Case Else : Return ""
            End Select
        End Get
    End Property


    ''' <summary>
    ''' Creates the three node lists and the history list, which later code uses without checking
    ''' for Nothing, and sets the default surface coefficients and a vertical tilt.
    ''' </summary>
    Public Sub New()
        _ISol_Eli_Storico = New List(Of Double)
        hci_eli = 3 'In UNI 10344_1 Natural convection coeff [W/m²K]
        hce_eli = 15 'In UNI 10344_1 outdoor surface resistance (convection part) [W/m²K]
        hri_eli = 5 'In UNI 10344_1 Radiation coeff [W/m²K]
        hre_eli = 8 'In UNI 10344_1 outdoor surface resistance (radiation part) [W/m²K]
        Fsk_eli = 0.5 '0.5 per default (sospesa) non agg in 52010 for 6946 or 1.0 with automatic shading activated for 13790)
        tilt = E_TILT.V

        kpli_list_eli = New List(Of Double)
        asol_pli_list_eli = New List(Of Double)
        hpli_list_eli = New List(Of Double)
    End Sub

    ''' <summary>
    ''' Single-node calculation: subtracts the inner and outer surface resistances from 1/Ueli_inp
    ''' and keeps one conductance for the plain element and one for the darkened element, the latter
    ''' with DeltaR added.
    ''' </summary>
    Public Sub Calcola()
        'Standard calculation of element
        'This calculation doesn't takes into the window and 
        'performs calculation only considering the standard structure
        Ueli = Ueli_inp
        Dim Ccli As Double = 0
        Dim Cclz As Double = 0
        ' Each surface resistance is taken as zero when its two coefficients sum to zero, which
        ' avoids dividing by zero.
        If hci_eli + hri_eli <> 0 Then Ccli = 1 / (hci_eli + hri_eli)
        If hce_eli + hre_eli <> 0 Then Cclz = 1 / (hce_eli + hre_eli)
        ' Example with the constructor defaults and Ueli_inp = 0.5: Ccli = 1/8 = 0.125 and Cclz =
        ' 1/23 ≈ 0.0435, so Rc_eli = 2 − 0.125 − 0.0435 ≈ 1.8315 and hpli_1_eli ≈ 0.546.
        Rc_eli = (1 / Ueli_inp) - Ccli - Cclz
        hpli_1_eli = 1 / Rc_eli
        hpli_1_eli_non_osc = hpli_1_eli
        hpli_2_eli = 0
        hpli_3_eli = 0
        hpli_4_eli = 0
        ' These lists are only appended to, so on a fresh instance this is the single hpli entry;
        ' a second call adds a second entry.
        hpli_list_eli.Add(1 / Rc_eli)

        'This calculation of al; darkened element
        Dim Rc_Osc As Double = (1 / Ueli_inp) + DeltaR - Ccli - Cclz
        hpli_1_eli_osc = 1 / Rc_Osc
        kpli_1_eli = 0
        kpli_2_eli = 0
        kpli_3_eli = 0
        kpli_4_eli = 0
        ' Two zero heat capacities and the asol entries [0, asol_eli] give two-node lists, which
        ' matches Pln = 2.
        kpli_list_eli.Add(0)
        kpli_list_eli.Add(0)
        asol_pli_1_eli = 0
        asol_pli_2_eli = 0
        asol_pli_3_eli = 0
        asol_pli_4_eli = 0
        asol_pli_5_eli = asol_eli
        asol_pli_list_eli.Add(0) 'asol_pli_1_eli
        asol_pli_list_eli.Add(asol_eli)
        ' The transmittance is taken directly from gw_eli and copied as the unshaded value;
        ' tsol_eli_schermato is left as it was.
        tsol_eli = gw_eli
        tsol_eli_nonschermato = tsol_eli
        Pln = 2

    End Sub

    ''' <summary>
    ''' Five-node calculation: Rc_eli here is the whole 1/Ueli_inp, including the surface
    ''' resistances, and it is split over four conductances between five nodes, with the heat
    ''' capacity spread by Class and Subtype.
    ''' </summary>
    Public Sub Calcola(lambda_g As Double, rhoc As Double, Optional Rc_eli As Double = -1)
        'This function must clar now due to the confusion of the different coefficients and formulas
        'used up to now
        Ueli = Ueli_inp
        ' Example: Ueli_inp = 0.5 gives Rc_eli = 2, compared with about 1.83 from Calcola(),
        ' because no surface resistance is removed here.
        Me.Rc_eli = (1.0 / Ueli_inp)
        asol_pli_1_eli = 0
        asol_pli_2_eli = 0
        asol_pli_3_eli = 0
        asol_pli_4_eli = 0
        asol_pli_5_eli = asol_eli
        ' All solar absorption is placed on the fifth node; the first four get zero.
        asol_pli_list_eli.Add(0)
        asol_pli_list_eli.Add(0)
        asol_pli_list_eli.Add(0)
        asol_pli_list_eli.Add(0)
        asol_pli_list_eli.Add(asol_eli)

        tsol_eli = 0
        Pln = 5

        ' For elements inserted by the user, only Rc_eli, the asol values, tsol_eli and Pln are
        ' set; the hpli and kpli fields and lists keep their earlier values.
        If SchemaUtente = True Then Exit Sub

        'INTRODUCE IN UNI EN/DIS 52016 n PASSAGGIO
        '9 punto UNI EN/DIS 52016-1: 205 
        If Subtype = E_SUBTYPE.GR Then
            ' Example for GR with lambda_g = 2 and Rc_eli = 2: autil = 0.25, so the conductances
            ' are 8, 1/(0.5+0.125) = 1.6, 1 and 2.
            Dim autil As Double = 0.5 / lambda_g
            hpli_1_eli = 2 / autil 'In UNI 10344_1 area resistance [m²K/W]; lambda_g/2
            hpli_2_eli = 1 / (Me.Rc_eli / 4.0 + autil / 2.0)
            hpli_3_eli = 2 / Me.Rc_eli
            hpli_4_eli = 4 / Me.Rc_eli
            hpli_list_eli.Add(hpli_1_eli)
            hpli_list_eli.Add(hpli_2_eli)
            hpli_list_eli.Add(hpli_3_eli)
            hpli_list_eli.Add(hpli_4_eli)
        Else
            ' Node resistances of Rc/6, Rc/3, Rc/3 and Rc/6 add back up to Rc; with Rc = 2 the
            ' conductances are 3, 1.5, 1.5 and 3.
            hpli_1_eli = 6 / Me.Rc_eli  '9 punto UNI EN/DIS 52016-1: 206,207
            hpli_2_eli = 3 / Me.Rc_eli
            hpli_3_eli = 3 / Me.Rc_eli
            hpli_4_eli = 6 / Me.Rc_eli
            hpli_list_eli.Add(hpli_1_eli)
            hpli_list_eli.Add(hpli_2_eli)
            hpli_list_eli.Add(hpli_3_eli)
            hpli_list_eli.Add(hpli_4_eli)
        End If

        If Subtype = E_SUBTYPE.GR Then
            ' Example: rhoc = 2,000,000 gives 1,000,000 on node 4 for every GR class listed below.
            Dim kpli_center As Double = 0.5 * rhoc
            ' Classes not listed here (for example F, V1 or V2 from LoadData) leave the kpli
            ' fields unchanged and append nothing to kpli_list_eli.
            Select Case [Class]
                Case E_CLASS.I
                    kpli_5_eli = 0
                    kpli_4_eli = 1 * kpli_center
                    kpli_3_eli = 0
                    kpli_2_eli = 0
                    kpli_1_eli = 1 * km_eli
                    kpli_list_eli.Add(kpli_1_eli)
                    kpli_list_eli.Add(kpli_2_eli)
                    kpli_list_eli.Add(kpli_3_eli)
                    kpli_list_eli.Add(kpli_4_eli)
                    kpli_list_eli.Add(kpli_5_eli)
                Case E_CLASS.E
                    kpli_5_eli = 0
                    kpli_4_eli = 1 * kpli_center
                    kpli_3_eli = 1 * km_eli
                    kpli_2_eli = 0
                    kpli_1_eli = 0
                    kpli_list_eli.Add(kpli_1_eli)
                    kpli_list_eli.Add(kpli_2_eli)
                    kpli_list_eli.Add(kpli_3_eli)
                    kpli_list_eli.Add(kpli_4_eli)
                    kpli_list_eli.Add(kpli_5_eli)
                Case E_CLASS.IE
                    kpli_5_eli = 0
                    kpli_4_eli = 1 * kpli_center
                    kpli_3_eli = 1 * km_eli
                    kpli_2_eli = 1 * kpli_center
                    kpli_1_eli = 0
                    kpli_list_eli.Add(kpli_1_eli)
                    kpli_list_eli.Add(kpli_2_eli)
                    kpli_list_eli.Add(kpli_3_eli)
                    kpli_list_eli.Add(kpli_4_eli)
                    kpli_list_eli.Add(kpli_5_eli)
                Case E_CLASS.D
                    kpli_5_eli = 0
                    kpli_4_eli = 1 * kpli_center
                    ' For class D, km_eli is split 2/8, 4/8 and 2/8 over nodes 3, 2 and 1, on top
                    ' of the fixed node-4 value.
                    kpli_3_eli = (2 / 8) * km_eli
                    kpli_2_eli = 4 / 8 * km_eli
                    kpli_1_eli = 2 / 8 * km_eli
                    kpli_list_eli.Add(kpli_1_eli)
                    kpli_list_eli.Add(kpli_2_eli)
                    kpli_list_eli.Add(kpli_3_eli)
                    kpli_list_eli.Add(kpli_4_eli)
                    kpli_list_eli.Add(kpli_5_eli)
                Case E_CLASS.M
                    kpli_5_eli = 0
                    kpli_4_eli = 1 * kpli_center
                    kpli_3_eli = 0
                    kpli_2_eli = 1 * km_eli
                    kpli_1_eli = 0
                    kpli_list_eli.Add(kpli_1_eli)
                    kpli_list_eli.Add(kpli_2_eli)
                    kpli_list_eli.Add(kpli_3_eli)
                    kpli_list_eli.Add(kpli_4_eli)
                    kpli_list_eli.Add(kpli_5_eli)
            End Select
        Else
            Select Case [Class]
                Case E_CLASS.I
                    kpli_1_eli = 1 * km_eli
                    kpli_2_eli = 0
                    kpli_3_eli = 0
                    kpli_4_eli = 0
                    kpli_5_eli = 0
                    kpli_list_eli.Add(kpli_1_eli)
                    kpli_list_eli.Add(kpli_2_eli)
                    kpli_list_eli.Add(kpli_3_eli)
                    kpli_list_eli.Add(kpli_4_eli)
                    kpli_list_eli.Add(kpli_5_eli)
                Case E_CLASS.E
                    kpli_1_eli = 0
                    kpli_2_eli = 0
                    kpli_3_eli = 0
                    kpli_4_eli = 0
                    kpli_5_eli = 1 * km_eli
                    kpli_list_eli.Add(kpli_1_eli)
                    kpli_list_eli.Add(kpli_2_eli)
                    kpli_list_eli.Add(kpli_3_eli)
                    kpli_list_eli.Add(kpli_4_eli)
                    kpli_list_eli.Add(kpli_5_eli)
                Case E_CLASS.D
                    ' The 2/16, 4/16, 4/16, 4/16, 2/16 weights sum to 1; for example, km_eli =
                    ' 160,000 gives 20,000, 40,000, 40,000, 40,000 and 20,000.
                    kpli_1_eli = 2 / 16 * km_eli
                    kpli_2_eli = 4 / 16 * km_eli
                    kpli_3_eli = 4 / 16 * km_eli
                    kpli_4_eli = 4 / 16 * km_eli
                    kpli_5_eli = 2 / 16 * km_eli
                    kpli_list_eli.Add(kpli_1_eli)
                    kpli_list_eli.Add(kpli_2_eli)
                    kpli_list_eli.Add(kpli_3_eli)
                    kpli_list_eli.Add(kpli_4_eli)
                    kpli_list_eli.Add(kpli_5_eli)
                Case E_CLASS.IE
                    ' For class IE, km_eli is split equally between the two outer nodes.
                    kpli_1_eli = 0.5 * km_eli
                    kpli_2_eli = 0
                    kpli_3_eli = 0
                    kpli_4_eli = 0
                    kpli_5_eli = 0.5 * km_eli
                    kpli_list_eli.Add(kpli_1_eli)
                    kpli_list_eli.Add(kpli_2_eli)
                    kpli_list_eli.Add(kpli_3_eli)
                    kpli_list_eli.Add(kpli_4_eli)
                    kpli_list_eli.Add(kpli_5_eli)

                Case E_CLASS.M
                    kpli_1_eli = 0
                    kpli_2_eli = 0
                    kpli_3_eli = 1 * km_eli
                    kpli_4_eli = 0
                    kpli_5_eli = 0
                    kpli_list_eli.Add(kpli_1_eli)
                    kpli_list_eli.Add(kpli_2_eli)
                    kpli_list_eli.Add(kpli_3_eli)
                    kpli_list_eli.Add(kpli_4_eli)
                    kpli_list_eli.Add(kpli_5_eli)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Alternative five-node calculation that fills only the scalar fields and never touches the
    ''' three lists; kpli_5_eli is not assigned, and kpli_1_eli is always zero.
    ''' </summary>
    Public Sub CalcolaDik(lambda_g As Double, rhoc As Double, Optional Rc_eli As Double = -1)

        Ueli = Ueli_inp
        ' The default of -1 means "derive it": the surface resistances are subtracted from
        ' 1/Ueli_inp as in Calcola(); any value of zero or more is used as given.
        If Rc_eli < 0 Then
            Me.Rc_eli = (1 / Ueli_inp) - 1 / (hci_eli + hri_eli) - 1 / (hce_eli + hre_eli)
        Else
            Me.Rc_eli = Rc_eli
        End If
        ' Example: Ueli_inp = 10 gives 0.1 − 0.125 − 0.0435 < 0, so Rc_eli falls back to 1/10 =
        ' 0.1.
        If Me.Rc_eli < 0 Then Me.Rc_eli = 1 / Ueli_inp
        If Subtype = E_SUBTYPE.GR Then
            ' For GR the four conductances run in the reverse order of the GR branch of
            ' Calcola(lambda_g, rhoc): the two Rc-based terms come first, and the 2/autil term
            ' comes last.
            hpli_1_eli = 4 / Me.Rc_eli 'In UNI 10344_1 area resistance [m²K/W]; lambda_g/2
        Else
            hpli_1_eli = 6 / Me.Rc_eli  '9 punto UNI EN/DIS 52016-1: 206,207
        End If
        'C_a=Potere termico volumico
        If Subtype = E_SUBTYPE.GR Then
            hpli_2_eli = 2 / Me.Rc_eli
        Else
            hpli_2_eli = 3 / Me.Rc_eli
        End If
        ' Computed for every subtype but used only in the GR branches.
        Dim autil As Double = 0.5 / lambda_g
        If Subtype = E_SUBTYPE.GR Then
            hpli_3_eli = 1 / (Me.Rc_eli / 4.0 + autil / 2.0)
        Else
            hpli_3_eli = 3 / Me.Rc_eli
        End If
        If Subtype = E_SUBTYPE.GR Then
            hpli_4_eli = 2 / autil
        Else
            hpli_4_eli = 6 / Me.Rc_eli
        End If
        kpli_1_eli = 0
        If Subtype = E_SUBTYPE.GR Then
            Select Case [Class]
                Case E_CLASS.I
                    kpli_2_eli = 1 * km_eli
                Case E_CLASS.D
                    kpli_2_eli = (4 / 8) * km_eli
                Case E_CLASS.M
                    kpli_2_eli = (4 / 8) * km_eli
                Case Else
                    kpli_2_eli = 0
            End Select
        Else
            Select Case [Class]
                Case E_CLASS.I
                    kpli_2_eli = 1 * km_eli
                Case E_CLASS.D
                    ' For class D, 0.333 of km_eli goes to each of nodes 2, 3 and 4, so the three
                    ' shares add to 0.999 rather than 1.
                    kpli_2_eli = 0.333 * km_eli
                Case E_CLASS.IE
                    kpli_2_eli = 0
                Case Else
                    kpli_2_eli = 0
            End Select
        End If

        If Subtype = E_SUBTYPE.GR Then
            Select Case [Class]
                Case E_CLASS.E
                    kpli_3_eli = 1 * km_eli
                Case E_CLASS.D
                    kpli_3_eli = (4 / 8) * km_eli
                Case E_CLASS.M
                    kpli_3_eli = (4 / 8) * km_eli
                Case Else
                    kpli_3_eli = 0
            End Select
        Else
            Select Case [Class]
                Case E_CLASS.M
                    kpli_3_eli = 1 * km_eli
                Case E_CLASS.D
                    kpli_3_eli = 0.333 * km_eli
                Case E_CLASS.IE
                    ' For non-GR class IE, half of km_eli goes to node 3 and the rest is not
                    ' assigned to any node in this method.
                    kpli_3_eli = (3 / 6) * km_eli
                Case Else
                    kpli_3_eli = 0
            End Select

        End If
        If Subtype = E_SUBTYPE.GR Then
            ' For GR, node 4 always gets half of rhoc, whatever the class.
            Dim kpli_center As Double = 0.5 * rhoc
            kpli_4_eli = 1 * kpli_center
        Else
            Select Case [Class]
                Case E_CLASS.E
                    kpli_4_eli = 1 * km_eli
                Case E_CLASS.D
                    kpli_4_eli = 0.333 * km_eli
                Case E_CLASS.IE
                    kpli_4_eli = 0
                Case Else
                    kpli_4_eli = 0
            End Select
        End If

        asol_pli_1_eli = 0
        asol_pli_2_eli = 0
        asol_pli_3_eli = 0
        asol_pli_4_eli = 0
        asol_pli_5_eli = asol_eli
        tsol_eli = 0
        Pln = 5

    End Sub

    ''' <summary>
    ''' Builds a separate instance: scalar values are assigned, the lists are copied element by
    ''' element into the clone's own lists, and each sub-object is cloned only when present.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        Dim cl As New clEN_ISO_DIS_52016_Structure
        With cl
            .Aeli = Aeli
            .asol_eli = asol_eli
            .asol_pli_1_eli = asol_pli_1_eli
            .asol_pli_2_eli = asol_pli_2_eli
            .asol_pli_3_eli = asol_pli_3_eli
            .asol_pli_4_eli = asol_pli_4_eli
            .asol_pli_5_eli = asol_pli_5_eli
            .Fsk_eli = Fsk_eli
            .gw_eli = gw_eli
            .hce_eli = hce_eli
            .hci_eli = hci_eli
            .hre_eli = hre_eli
            .hri_eli = hri_eli
            .hpli_1_eli = hpli_1_eli
            .hpli_2_eli = hpli_2_eli
            .hpli_3_eli = hpli_3_eli
            .hpli_4_eli = hpli_4_eli
            .kpli_1_eli = kpli_1_eli
            .kpli_2_eli = kpli_2_eli
            .kpli_3_eli = kpli_3_eli
            .kpli_4_eli = kpli_4_eli
            .kpli_5_eli = kpli_5_eli
            .Pln = Pln
            .Rc_eli = Rc_eli
            .tilt = tilt
            .tsol_eli = tsol_eli
            .Ueli = Ueli
            .Ueli_inp = Ueli_inp
            .V_main_orientation = V_main_orientation
            .Class = [Class]
            .Subtype = Subtype
            .tsol_eli_schermato = tsol_eli_schermato
            .tsol_eli_nonschermato = tsol_eli_nonschermato
            ' The lists created by the constructor are cleared and refilled, so the clone shares
            ' no list with the original.
            .asol_pli_list_eli.Clear()
            For i = 0 To asol_pli_list_eli.Count - 1
                .asol_pli_list_eli.Add(asol_pli_list_eli(i))
            Next
            .kpli_list_eli.Clear()
            For i = 0 To kpli_list_eli.Count - 1
                .kpli_list_eli.Add(kpli_list_eli(i))
            Next
            .hpli_list_eli.Clear()
            For i = 0 To hpli_list_eli.Count - 1
                .hpli_list_eli.Add(hpli_list_eli(i))
            Next
            .IThreshold_min = IThreshold_min
            .IThreshold_max = IThreshold_max
            .IThreshold_Timeshift = IThreshold_Timeshift
            .IAuto = IAuto
            .Id = Id
            .hpli_1_eli_non_osc = hpli_1_eli_non_osc
            .hpli_1_eli_osc = hpli_1_eli_osc
            .Beta = Beta
            .Gamma = Gamma
            ' Sub-objects that are Nothing stay Nothing in the clone.
            If IsNothing(overHang) = False Then .overHang = overHang.Clone
            If IsNothing(obstacle) = False Then .obstacle = obstacle.Clone
            .xBari = xBari
            .yBari = yBari
            .zBari = zBari
            .Vx = Vx
            .Vy = Vy
            .Hk = Hk
            If IsNothing(RsideFin) = False Then .RsideFin = RsideFin.Clone
            If IsNothing(LsideFin) = False Then .LsideFin = LsideFin.Clone

            .q_vetro = q_vetro
            .p_vetro = p_vetro
            .fw_orario_strutt = fw_orario_strutt
            .Fi_sol_zi = Fi_sol_zi
            .Fsh = Fsh
            .Isoleli = Isoleli
            .Isoleli_dir = Isoleli_dir
            .hksun = hksun
            .wksun = wksun
            .Fi_int_a = Fi_int_a
            .extraF = extraF
            If IsNothing(ZTU) = False Then .ZTU = ZTU.Clone
            .T_int_r_mn = T_int_r_mn
            .T_nodo_est = T_nodo_est
            .Livello = Livello
            .SchemaUtente = Me.SchemaUtente
            .Name = Me.Name
            .Codice = Me.Codice
            .Sonda = Me.Sonda
            .km_eli = Me.km_eli
            .Schermata = Me.Schermata
            .Oscurata = Me.Oscurata
            .DeltaR = Me.DeltaR
        End With
        Return cl
    End Function

    Public Function GetSchema() As Xml.Schema.XmlSchema Implements IXmlSerializable.GetSchema
        Return Nothing
    End Function

    ''' <summary>
    ''' Reads one element written by WriteXml: the data comes from short attribute names, and then
    ''' up to five optional child elements follow in a fixed order; any statement that fails is
    ''' skipped by On Error Resume Next, and that field keeps its previous value.
    ''' </summary>
    Public Sub ReadXml(reader As Xml.XmlReader) Implements IXmlSerializable.ReadXml
        On Error Resume Next
        ' Nothing is read unless the reader is positioned on a stru element.
        If reader.Name = "stru" Then 'Lettura od Opaca multistrato

            Dim sz As String = ""
            Name = CStr(reader.GetAttribute("n")) 'Retrieval of name of structure
            Codice = CStr(reader.GetAttribute("cod"))
            Id = CInt(reader.GetAttribute("id")) 'Retrieval of Id of the type of structure
            ' Enum values are stored as their numeric text by WriteXml's CStr and converted back
            ' with CInt.
            Subtype = CInt(reader.GetAttribute("sb"))
            [Class] = CInt(reader.GetAttribute("c"))
            ' Val parses with "." as the decimal separator whatever the culture, and it accepts
            ' the leading space that Str writes, so " 1.5" reads back as 1.5.
            Aeli = Val(reader.GetAttribute("A"))
            asol_eli = Val(reader.GetAttribute("as"))
            asol_pli_1_eli = Val(reader.GetAttribute("as1"))
            asol_pli_2_eli = Val(reader.GetAttribute("as2"))
            asol_pli_3_eli = Val(reader.GetAttribute("as3"))
            asol_pli_4_eli = Val(reader.GetAttribute("as4"))
            asol_pli_5_eli = Val(reader.GetAttribute("as5"))
            Fsk_eli = Val(reader.GetAttribute("F"))
            gw_eli = Val(reader.GetAttribute("g"))
            hce_eli = Val(reader.GetAttribute("hce"))
            hci_eli = Val(reader.GetAttribute("hci"))
            hre_eli = Val(reader.GetAttribute("hre"))
            hri_eli = Val(reader.GetAttribute("hri"))
            hpli_1_eli = Val(reader.GetAttribute("h1"))
            hpli_2_eli = Val(reader.GetAttribute("h2"))
            hpli_3_eli = Val(reader.GetAttribute("h3"))
            hpli_4_eli = Val(reader.GetAttribute("h4"))
            kpli_1_eli = Val(reader.GetAttribute("k1"))
            kpli_2_eli = Val(reader.GetAttribute("k2"))
            kpli_3_eli = Val(reader.GetAttribute("k3"))
            kpli_4_eli = Val(reader.GetAttribute("k4"))
            kpli_5_eli = Val(reader.GetAttribute("k5"))
            Pln = Val(reader.GetAttribute("p"))
            Rc_eli = Val(reader.GetAttribute("ri"))
            tilt = CInt(reader.GetAttribute("t"))
            tsol_eli = Val(reader.GetAttribute("ts"))
            Ueli = Val(reader.GetAttribute("u"))
            Ueli_inp = Val(reader.GetAttribute("ue"))
            V_main_orientation = CInt(reader.GetAttribute("v"))
            km_eli = Val(reader.GetAttribute("km"))
            ' Attributes that are tested with MoveToAttribute are optional, so a file without them
            ' leaves the constructor defaults or earlier values in place.
            If reader.MoveToAttribute("h5") Then hpli_1_eli_non_osc = Val(reader.GetAttribute("h5"))
            If reader.MoveToAttribute("h6") Then hpli_1_eli_osc = Val(reader.GetAttribute("h6"))
            If reader.MoveToAttribute("ts1") Then tsol_eli_nonschermato = Val(reader.GetAttribute("ts1"))
            If reader.MoveToAttribute("ts2") Then tsol_eli_schermato = Val(reader.GetAttribute("ts2"))
            ' A missing attribute returns Nothing, which VB string comparison treats as equal to
            ' "", so a missing ute attribute leaves SchemaUtente unchanged here.
            sz = reader.GetAttribute("ute")
            If sz <> "" Then SchemaUtente = CBool(sz)
            If reader.MoveToAttribute("bt") Then Beta = Val(reader.GetAttribute("bt"))
            If reader.MoveToAttribute("gm") Then Gamma = Val(reader.GetAttribute("gm"))
            If reader.MoveToAttribute("hk") Then Hk = Val(reader.GetAttribute("hk"))
            If reader.MoveToAttribute("Vx") Then Vx = Val(reader.GetAttribute("Vx"))
            If reader.MoveToAttribute("Vy") Then Vy = Val(reader.GetAttribute("Vy"))
            If reader.MoveToAttribute("xBari") Then xBari = Val(reader.GetAttribute("xBari"))
            If reader.MoveToAttribute("yBari") Then yBari = Val(reader.GetAttribute("yBari"))
            If reader.MoveToAttribute("zBari") Then zBari = Val(reader.GetAttribute("zBari"))
            If reader.MoveToAttribute("Livello") Then Livello = Val(reader.GetAttribute("Livello"))
            If reader.MoveToAttribute("Fi_sol_zi") Then Fi_sol_zi = Val(reader.GetAttribute("Fi_sol_zi"))
            If reader.MoveToAttribute("Fi_int_a") Then Fi_int_a = Val(reader.GetAttribute("Fi_int_a"))
            If reader.MoveToAttribute("Fsh") Then Fsh = Val(reader.GetAttribute("Fsh"))
            If reader.MoveToAttribute("T_nodo_est") Then T_nodo_est = Val(reader.GetAttribute("T_nodo_est"))
            If reader.MoveToAttribute("T_int_r_mn") Then T_int_r_mn = Val(reader.GetAttribute("T_int_r_mn"))
            If reader.MoveToAttribute("Isoleli") Then Isoleli = Val(reader.GetAttribute("Isoleli"))
            If reader.MoveToAttribute("Isoleli_dir") Then Isoleli_dir = Val(reader.GetAttribute("Isoleli_dir"))
            If reader.MoveToAttribute("extraF") Then extraF = Val(reader.GetAttribute("extraF"))
            If reader.MoveToAttribute("hksun") Then hksun = Val(reader.GetAttribute("hksun"))
            If reader.MoveToAttribute("wksun") Then wksun = Val(reader.GetAttribute("wksun"))
            ' The text "True" or "False" written by Boolean.ToString is converted implicitly to
            ' Boolean.
            If reader.MoveToAttribute("Schermata") Then Schermata = reader.GetAttribute("Schermata")
            If reader.MoveToAttribute("Oscurata") Then Oscurata = reader.GetAttribute("Oscurata")
            If reader.MoveToAttribute("DeltaR") Then DeltaR = Val(reader.GetAttribute("DeltaR"))
            If reader.MoveToAttribute("IAuto") Then IAuto = CBool(reader.GetAttribute("IAuto"))
            If reader.MoveToAttribute("IThreshold_min") Then IThreshold_min = Val(reader.GetAttribute("IThreshold_min"))
            If reader.MoveToAttribute("IThreshold_max") Then IThreshold_max = Val(reader.GetAttribute("IThreshold_max"))
            If reader.MoveToAttribute("IThreshold_Timeshift") Then IThreshold_Timeshift = Val(reader.GetAttribute("IThreshold_Timeshift"))

            If reader.MoveToAttribute("q_vetro") Then q_vetro = Val(reader.GetAttribute("q_vetro"))
            If reader.MoveToAttribute("p_vetro") Then p_vetro = Val(reader.GetAttribute("p_vetro"))
            If reader.MoveToAttribute("fw_orario_strutt") Then fw_orario_strutt = Val(reader.GetAttribute("fw_orario_strutt"))


            Dim Nposit As Integer = 0
            ' Each list is stored as a count plus numbered attributes; for example, Nhpli_list_eli
            ' = 4 is followed by hpli_list_eli0 to hpli_list_eli3, and the list is cleared first
            ' so that the file content replaces it.
            If reader.MoveToAttribute("Nhpli_list_eli") Then
                hpli_list_eli.Clear()
                Nposit = Val(reader.GetAttribute("Nhpli_list_eli"))
                For i = 0 To Nposit - 1
                    hpli_list_eli.Add(Val(reader.GetAttribute("hpli_list_eli" & i)))
                Next
            End If

            If reader.MoveToAttribute("Nkpli_list_eli") Then
                kpli_list_eli.Clear()
                Nposit = Val(reader.GetAttribute("Nkpli_list_eli"))
                For i = 0 To Nposit - 1
                    kpli_list_eli.Add(Val(reader.GetAttribute("kpli_list_eli" & i)))
                Next
            End If
            If reader.MoveToAttribute("Nasol_pli_list_eli") Then
                asol_pli_list_eli.Clear()
                Nposit = Val(reader.GetAttribute("Nasol_pli_list_eli"))
                For i = 0 To Nposit - 1
                    asol_pli_list_eli.Add(Val(reader.GetAttribute("asol_pli_list_eli" & i)))
                Next
            End If

            ' This moves the reader past the start tag to the first child, which the name checks
            ' below expect.
            reader.ReadStartElement("stru")

            If reader.Name = "ovh" Then
                overHang = New clEN_ISO_DIS_52016_OverHang
                overHang.ReadXml(reader)
            End If

            ' Both side fins use the tag sfi, so they are told apart only by order: the first goes
            ' to RsideFin and the second to LsideFin, matching the order in WriteXml.
            If reader.Name = "sfi" Then
                RsideFin = New clEN_ISO_DIS_52016_SideFin
                RsideFin.ReadXml(reader)
            End If

            If reader.Name = "sfi" Then
                LsideFin = New clEN_ISO_DIS_52016_SideFin
                LsideFin.ReadXml(reader)
            End If

            If reader.Name = "ztu" Then
                ZTU = New clEN_ISO_DIS_52016_ZTU
                ZTU.ReadXml(reader)
            End If


            If reader.Name = "obs" Then
                obstacle = New clEN_ISO_DIS_52016_Obstacle
                obstacle.ReadXml(reader)
            End If

            ' A missing or empty ute attribute finally sets SchemaUtente to False.
            If sz = "" Then SchemaUtente = False
            ' The end tag is consumed only when the reader stands on the closing stru.
            If reader.Name = "stru" And reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()

        End If
    End Sub

    ''' <summary>
    ''' Writes the whole element as attributes of one stru element, followed by the sub-objects as
    ''' children; ReadXml relies on both the attribute names and the child order.
    ''' </summary>
    Public Sub WriteXml(writer As Xml.XmlWriter) Implements IXmlSerializable.WriteXml
        On Error Resume Next

        ' Every attribute must be written before the first child element, so all sub-objects are
        ' written at the end.
        writer.WriteStartElement("stru")
        writer.WriteAttributeString("n", Name) 'Struttura
        writer.WriteAttributeString("cod", Codice)
        writer.WriteAttributeString("id", Str(Id)) 'Type of structure corresponding to field "TypeId" in table "el_01_04_Struttture"
        writer.WriteAttributeString("sb", CStr(Subtype))
        writer.WriteAttributeString("c", CStr([Class]))
        ' Str always uses "." and puts a leading space before non-negative numbers; for example,
        ' 12.5 becomes " 12.5".
        writer.WriteAttributeString("A", Str(Aeli))
        writer.WriteAttributeString("as", Str(asol_eli))
        writer.WriteAttributeString("as1", Str(asol_pli_1_eli))
        writer.WriteAttributeString("as2", Str(asol_pli_2_eli))
        writer.WriteAttributeString("as3", Str(asol_pli_3_eli))
        writer.WriteAttributeString("as4", Str(asol_pli_4_eli))
        writer.WriteAttributeString("as5", Str(asol_pli_5_eli))
        writer.WriteAttributeString("F", Str(Fsk_eli))
        writer.WriteAttributeString("g", Str(gw_eli))
        writer.WriteAttributeString("hce", Str(hce_eli))
        writer.WriteAttributeString("hci", Str(hci_eli))
        writer.WriteAttributeString("hre", Str(hre_eli))
        writer.WriteAttributeString("hri", Str(hri_eli))
        writer.WriteAttributeString("h1", Str(hpli_1_eli))
        writer.WriteAttributeString("h2", Str(hpli_2_eli))
        writer.WriteAttributeString("h3", Str(hpli_3_eli))
        writer.WriteAttributeString("h4", Str(hpli_4_eli))
        writer.WriteAttributeString("k1", Str(kpli_1_eli))
        writer.WriteAttributeString("k2", Str(kpli_2_eli))
        writer.WriteAttributeString("k3", Str(kpli_3_eli))
        writer.WriteAttributeString("k4", Str(kpli_4_eli))
        writer.WriteAttributeString("k5", Str(kpli_5_eli))
        writer.WriteAttributeString("p", Str(Pln))
        writer.WriteAttributeString("ri", Str(Rc_eli))
        writer.WriteAttributeString("t", CStr(tilt))
        writer.WriteAttributeString("ts", Str(tsol_eli))
        writer.WriteAttributeString("u", Str(Ueli))
        writer.WriteAttributeString("ue", Str(Ueli_inp))
        writer.WriteAttributeString("v", CStr(V_main_orientation))
        writer.WriteAttributeString("km", Str(km_eli))
        writer.WriteAttributeString("h5", Str(hpli_1_eli_non_osc))
        writer.WriteAttributeString("h6", Str(hpli_1_eli_osc))
        writer.WriteAttributeString("ts1", Str(tsol_eli_nonschermato))
        writer.WriteAttributeString("ts2", Str(tsol_eli_schermato))
        ' CStr of a Boolean gives "True" or "False", which CBool reads back.
        writer.WriteAttributeString("ute", CStr(SchemaUtente))
        writer.WriteAttributeString("bt", Str(Beta))
        writer.WriteAttributeString("gm", Str(Gamma))
        writer.WriteAttributeString("hk", Str(Hk))

        writer.WriteAttributeString("Vx", Str(Vx))
        writer.WriteAttributeString("Vy", Str(Vy))
        writer.WriteAttributeString("xBari", Str(xBari))
        writer.WriteAttributeString("yBari", Str(yBari))
        writer.WriteAttributeString("zBari", Str(zBari))
        writer.WriteAttributeString("Livello", Str(Livello))
        writer.WriteAttributeString("Fi_sol_zi", Str(Fi_sol_zi))
        writer.WriteAttributeString("Fi_int_a", Str(Fi_int_a))
        writer.WriteAttributeString("Fsh", Str(Fsh))
        writer.WriteAttributeString("T_nodo_est", Str(T_nodo_est))
        writer.WriteAttributeString("T_int_r_mn", Str(T_int_r_mn))
        writer.WriteAttributeString("Isoleli", Str(Isoleli))
        writer.WriteAttributeString("Isoleli_dir", Str(Isoleli_dir))
        writer.WriteAttributeString("extraF", Str(extraF))
        writer.WriteAttributeString("hksun", Str(hksun))
        writer.WriteAttributeString("wksun", Str(wksun))
        writer.WriteAttributeString("Schermata", Schermata.ToString)
        writer.WriteAttributeString("Oscurata", Oscurata.ToString)
        writer.WriteAttributeString("DeltaR", Str(DeltaR))
        writer.WriteAttributeString("IAuto", IAuto.ToString())
        writer.WriteAttributeString("IThreshold_min", Str(IThreshold_min))
        writer.WriteAttributeString("IThreshold_max", Str(IThreshold_max))
        writer.WriteAttributeString("IThreshold_Timeshift", Str(IThreshold_Timeshift))

        writer.WriteAttributeString("q_vetro", Str(q_vetro))
        writer.WriteAttributeString("p_vetro", Str(p_vetro))
        writer.WriteAttributeString("fw_orario_strutt", Str(fw_orario_strutt))

        ' The count is written first so that ReadXml knows how many numbered attributes follow.
        writer.WriteAttributeString("Nhpli_list_eli", Str(hpli_list_eli.Count))
        For i = 0 To hpli_list_eli.Count - 1
            writer.WriteAttributeString("hpli_list_eli" & i, Str(hpli_list_eli(i)))
        Next

        writer.WriteAttributeString("Nkpli_list_eli", Str(kpli_list_eli.Count))
        For i = 0 To kpli_list_eli.Count - 1
            writer.WriteAttributeString("kpli_list_eli" & i, Str(kpli_list_eli(i)))
        Next

        writer.WriteAttributeString("Nasol_pli_list_eli", Str(asol_pli_list_eli.Count))
        For i = 0 To asol_pli_list_eli.Count - 1
            writer.WriteAttributeString("asol_pli_list_eli" & i, Str(asol_pli_list_eli(i)))
        Next

        ' The child order overhang, right fin, left fin, ZTU, obstacle is the order in which
        ' ReadXml looks for them.
        If IsNothing(overHang) = False Then overHang.WriteXml(writer)
        If IsNothing(RsideFin) = False Then RsideFin.WriteXml(writer)
        If IsNothing(LsideFin) = False Then LsideFin.WriteXml(writer)

        If IsNothing(ZTU) = False Then ZTU.WriteXml(writer)

        If IsNothing(obstacle) = False Then obstacle.WriteXml(writer)

        writer.WriteEndElement()
    End Sub

    ''' <summary>
    ''' Validates a list of elements and returns the collected messages through errore; a missing or
    ''' empty list adds "Missing data".
    ''' </summary>
    Public Shared Function checkData(dati As List(Of clEN_ISO_DIS_52016_Structure), ByRef errore As String) As Boolean
        On Error Resume Next
        Dim sb As New Text.StringBuilder
        If dati Is Nothing OrElse dati.Count = 0 Then
            sb.AppendLine("Missing data")
        End If
        'Check if data in database have been entered correctly and if not
        'reports the errors found
        Dim mess As String = ""
        Dim curr_op As String = ""
        For i = 0 To dati.Count - 1

        Next

        errore = sb.ToString
        ' True exactly when no message was appended.
        Return (errore = "")
    End Function

    ''' <summary>
    ''' Builds elements from a semicolon-separated text file with one element per line; the columns
    ''' are name, subtype code, class code, orientation, tilt, U-value, km_eli, asol_eli, gw_eli,
    ''' Fsk_eli and area.
    ''' </summary>
    Public Shared Function LoadData(csvFile As String) As List(Of clEN_ISO_DIS_52016_Structure)
        On Error Resume Next
        'Legge i dati da file precedentemente creato dal DB e trasferito su file.
        'Il file è organizzato nel seguente modo 
        'Riga 1: Dati generali
        'Riga 2:  Dati dei componenti della struttura opaca con valore comune. Losture opache in questa riga sono rappresentate da 
        'una parete multistrato opaca, quindi i valori della seguente riga vanno ripetuti per tutte le righe di questa sottoparete.
        'Riga 5:   overhang
        Dim i As Integer = FreeFile()
        Dim singola_riga As String
        FileOpen(i, csvFile, OpenMode.Input)
        'legge la riga dei dati generali 
        singola_riga = LineInput(i)
        Dim temp As String()
        temp = Split(singola_riga, ";")
        Dim strutture_gen As List(Of clEN_ISO_DIS_52016_Structure) = Nothing
        Dim index As Integer = 0

        ' The first line decides the format: unless it splits into exactly 11 fields, no line is
        ' parsed and the result is Nothing.
        If temp.Length = 11 Then
            'Creating collection containing all structures of this simulation
            strutture_gen = New List(Of clEN_ISO_DIS_52016_Structure)
            Do
                ' Lines whose area column is not numeric, such as a header line, are skipped;
                ' index counts only the added elements, so strutture_gen(index) is always the one
                ' just added.
                If IsNumeric(temp(10)) Then
                    strutture_gen.Add(New clEN_ISO_DIS_52016_Structure)
                    strutture_gen(index).Name = temp(0)
                    ' Codes that are not recognised leave the default enum value, or the vertical
                    ' tilt set by the constructor.
                    Select Case temp(1)
                        Case "OP" : strutture_gen(index).Subtype = E_SUBTYPE.OP
                        Case "W" : strutture_gen(index).Subtype = E_SUBTYPE.W
                        Case "GR" : strutture_gen(index).Subtype = E_SUBTYPE.GR
                        Case "NA" : strutture_gen(index).Subtype = E_SUBTYPE.NA
                        Case "AD" : strutture_gen(index).Subtype = E_SUBTYPE.AD
                    End Select

                    Select Case temp(2)
                        Case "I" : strutture_gen(index).Class = E_CLASS.I
                        Case "E" : strutture_gen(index).Class = E_CLASS.E
                        Case "M" : strutture_gen(index).Class = E_CLASS.M
                        Case "D" : strutture_gen(index).Class = E_CLASS.D
                        Case "F" : strutture_gen(index).Class = E_CLASS.F
                        Case "V1" : strutture_gen(index).Class = E_CLASS.V1
                        Case "V2" : strutture_gen(index).Class = E_CLASS.V2
                    End Select
                    Select Case temp(3)
                        Case "E" : strutture_gen(index).V_main_orientation = E_ORIENTATION.E
                        Case "H" : strutture_gen(index).V_main_orientation = E_ORIENTATION.H
                        Case "N" : strutture_gen(index).V_main_orientation = E_ORIENTATION.N
                        Case "S" : strutture_gen(index).V_main_orientation = E_ORIENTATION.S
                        Case "W" : strutture_gen(index).V_main_orientation = E_ORIENTATION.W
                    End Select
                    Select Case temp(4)
                        Case "V" : strutture_gen(index).tilt = E_TILT.V
                        Case "H" : strutture_gen(index).tilt = E_TILT.H
                    End Select
                    ' Val stops at the first character it cannot parse, so a comma decimal such as
                    ' "0,5" gives 0; the file needs "." decimals.
                    strutture_gen(index).Ueli = Val(temp(5))
                    strutture_gen(index).Ueli_inp = strutture_gen(index).Ueli
                    strutture_gen(index).km_eli = Val(temp(6))
                    strutture_gen(index).asol_eli = Val(temp(7))
                    strutture_gen(index).gw_eli = Val(temp(8))
                    strutture_gen(index).Fsk_eli = Val(temp(9))
                    strutture_gen(index).Aeli = Val(temp(10))
                    index += 1
                End If
                ' The current line is processed before EOF is tested, so the last line of the file
                ' is also handled.
                If EOF(i) Then Exit Do
                singola_riga = LineInput(i)
                temp = Split(singola_riga, ";")
            Loop
        End If
        FileClose(i)
        ' Returns Nothing when the first line had the wrong field count; otherwise it returns a
        ' list, which may be empty.
        Return strutture_gen
    End Function

End Class

End Namespace

' Holds one building element's inputs and its derived node model for a thermal calculation.
' Calcola or CalcolaDik turn the transmittance Ueli_inp, the surface coefficients, Subtype, Class,
' km_eli and the solar values into per-node conductances (hpli), capacities (kpli) and solar
' absorptions (asol). They build a two-node model whose transmittance comes from gw_eli, or a
' five-node opaque one, and Calcola also appends the values to three parallel lists. During a run,
' ISol_Eli_Storico_Push keeps a short rolling history of irradiance, which GetTSol_Eli_Auto uses
' to choose between the shaded and unshaded transmittance. Clone makes an independent copy, and
' ReadXml/WriteXml persist everything except that history as a "stru" element whose child elements
' must be read in the order they are written.
Imports TERMOLOG.Archivi
Imports System.Xml
Imports System.Xml.Serialization

Namespace Global.TERMOLOG.Archivi.EN_ISO_DIS_52016
''' <summary>
''' Implementing IXmlSerializable makes XmlSerializer call ReadXml/WriteXml instead of reflecting
''' over the properties; ICloneable is served by Clone.
''' </summary>
<Serializable>
Public Class clEN_ISO_DIS_52016_Structure
    Implements IXmlSerializable, ICloneable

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
    ''' <summary>
    ''' A Beta of exactly 0 makes Orientamento_From_Gamma report "H" whatever Gamma holds; Gamma is
    ''' read there in degrees over -180..180.
    ''' </summary>
    Public Property Beta As Double
    Public Property Gamma As Double
    ''' <summary>
    ''' When True, the five-node Calcola stops right after the solar absorption values, leaving hpli
    ''' and kpli as they already were; ReadXml forces it False when the "ute" attribute is missing
    ''' or empty.
    ''' </summary>
    Public Property SchemaUtente As Boolean
    Public Property Name As String
    Public Property Codice As String
    Public Property Subtype As E_SUBTYPE
    Public Property Sonda As Boolean
    Public Property [Class] As E_CLASS
    ''' <summary>
    ''' Every calculation divides by this value, so zero gives infinite resistances in Double
    ''' arithmetic rather than an exception, and the conductances then come out as 0.
    ''' </summary>
    Public Property Ueli_inp As Double
    ''' <summary>
    ''' Total capacity that the class-dependent shares in Calcola and CalcolaDik distribute over the
    ''' nodes.
    ''' </summary>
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
    ''' Parallel lists filled only by Calcola: hpli gets one entry fewer than Pln nodes, while kpli
    ''' and asol get one per node, in the same node order as the numbered properties.
    ''' </summary>
    Public Property hpli_list_eli As List(Of Double)
    Public Property kpli_list_eli As List(Of Double)
    Public Property asol_pli_list_eli As List(Of Double)
    Public Property hpli_1_eli As Double
    ''' <summary>
    ''' Obscured and unobscured versions of the first conductance from the two-node Calcola; the
    ''' obscured one adds DeltaR to the total resistance.
    ''' </summary>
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
    Public Property tsol_eli As Double
    ''' <summary>
    ''' GetTSol_Eli_Auto returns these once the irradiance has stayed below or above the thresholds;
    ''' the two-node Calcola sets only the unshaded one, equal to gw_eli.
    ''' </summary>
    Public Property tsol_eli_nonschermato As Double
    Public Property tsol_eli_schermato As Double
    ''' <summary>
    ''' Node count set by the calculations: 2 for the parameterless Calcola, 5 for the other two.
    ''' </summary>
    Public Property Pln As Integer
    Public Property Id As Integer           ''l'identificatore è quella sequenza numerica (unico indice di tutta la struttura della STRUTTURA) e serve essenzialmente a riconoscere ed agganciare l'ELI o le componenti della trasmittanza se viene selezionato............. - 251212
    Public Property Schermata As Boolean
    Public Property Oscurata As Boolean
    Public Property DeltaR As Double
    Public Property obstacle As List(Of clEN_ISO_DIS_52016_Obstacle)
    Public Property overHang As clEN_ISO_DIS_52016_OverHang
    Public Property RsideFin As clEN_ISO_DIS_52016_SideFin
    Public Property LsideFin As clEN_ISO_DIS_52016_SideFin
    Public Property IAuto As Boolean
    Public Property IThreshold_min As Double
    Public Property IThreshold_max As Double
    ''' <summary>
    ''' Used as an entry count for the irradiance history; where RemoveRange needs an Integer, the
    ''' Double is converted implicitly.
    ''' </summary>
    Public Property IThreshold_Timeshift As Double
    '' Mod REPORTISTICA
    Public Property q_vetro As Single
    Public Property p_vetro As Single
    Public Property fw_orario_strutt As Double
    Public Property ZTU As clEN_ISO_DIS_52016_ZTU

    ''' <summary>
    ''' Mantiene un elenco dei flussi solari ELI calcolati in ogni punto temporale di calcolo (LSITA??)
    ''' Per semplicità viene archiviaro il numero di ore tot che definisce elenco_Hours.Counte
    ''' Viene aggiornato ogni delta t finito di calcolo Da AUMENTARE LA FREQUENZA 
    ''' 
    ''' </summary>
    Public ReadOnly Property ISol_Eli_Storico As New List(Of Double)
    ''' <summary>
    ''' Inserts the newest reading at index 0 and trims the tail so at most IThreshold_Timeshift
    ''' values remain. For example, with a limit of 3 and history [a,b,c], pushing d gives
    ''' [d,a,b,c]; Count 4 &gt; 3, so RemoveRange(3,1) leaves [d,a,b]. A limit of 0 empties the list
    ''' on every push. On Error Resume Next swallows any exception from the trim.
    ''' </summary>
    Public Sub ISol_Eli_Storico_Push(ByVal TSol As Double)
        On Error Resume Next
        ISol_Eli_Storico.Insert(0, TSol)
        If ISol_Eli_Storico.Count > Me.IThreshold_Timeshift Then
            ISol_Eli_Storico.RemoveRange(Me.IThreshold_Timeshift, ISol_Eli_Storico.Count - Me.IThreshold_Timeshift)
        End If
    End Sub
    ''' <summary>
    ''' Picks the transmittance for the current step with hysteresis. With no history, only the
    ''' current value decides. Otherwise the shaded or unshaded value is returned only when the
    ''' history is full and both the current value and every stored value lie past the same
    ''' threshold; all other cases return the base tsol_eli.
    ''' </summary>
    Public Function GetTSol_Eli_Auto(ByVal Isol_eli As Double) As Double
        On Error Resume Next
        ''' Problema troppo comoplesso lo dimplifico il più possibile
        ''' Cerco di restringere il caso con 2 regole semplici come STORICO VUOTO
        ''' Se salita alla soglia massima che la struttura sia schermata sempe, Se αc è al di sotto della soglia minima, καltrimenti
        ''' Considerare le Condizioni peggiori per ora, come se tutte fossero schermati sempre, appena vediamo con i nuovi documenti che sono magari considerate il caso peggiore rivedere cambiare
        ''' Dobbiamo gestire l'istersi , 

        ''' Approccio condtional_OR_Argument, 
        ''' istorico PIù Size, Calcoli MENOSIZE
        ''' 
        ''' sempre tsol_eli_schermato and true
        ''' Salita or schermature ISolCalcolato>= ISolMax_shift, 
        ''' Salita and shermo, segno di sempre schermato
        ''' Discesa or scoperture if ISolCalcolato<= ISolMin_shift
        ''' discesa and schermo, segno di sempre not schermo, tranne se c'è una formula che dimostra tempotu certi valori globali di storico sotto soglie max_allora è schermato
        ''' per ogni ora dentro lo shift CleffTsol=(Iturs12.195/ITursSoglia)*Tnotscherm+(1-Iturs12.195/ITursSoglia)*Tscherm
        ''' Considerare le Condizioni peggiori per ora, come se tutte fossero schermati sempre, appena vediamo con i nuovi documenti che sono magari considerate il caso peggiore rivedere cambiare
        ''' 

        If Me.ISol_Eli_Storico.Count = 0 Then
            ' Above IThreshold_max means shaded; anything else, including a value below the
            ' minimum, means unshaded.
            If Isol_eli > Me.IThreshold_max Then
                Return tsol_eli_schermato
            Else
                Return tsol_eli_nonschermato
            End If
        End If
        ' A partly filled history cannot show a sustained trend, so the base value is used until
        ' Count reaches IThreshold_Timeshift.
        If Me.ISol_Eli_Storico.Count < Me.IThreshold_Timeshift Then
            Return tsol_eli
        End If
        ' Strictly between the two thresholds is the hysteresis band, where the base value is
        ' kept.
        If Isol_eli < Me.IThreshold_max AndAlso Isol_eli > Me.IThreshold_min Then
            'condizione di det aggiuntiva, dovrebbe essere ok così
            Return tsol_eli
        End If

        ' At or above the maximum, shading applies only if every stored value also reached it. For
        ' example, with max 300, history [350,320,310] and current 400, the result is
        ' tsol_eli_schermato; with [350,250,310] the result is tsol_eli, because 250 < 300.
        If Isol_eli >= Me.IThreshold_max Then
            For Each value In ISol_Eli_Storico
                If value < Me.IThreshold_max Then
                    Return tsol_eli
                End If
            Next
            Return tsol_eli_schermato
        ElseIf Isol_eli <= IThreshold_min Then
            For Each value In ISol_Eli_Storico
                If value > Me.IThreshold_min Then
                    Return tsol_eli
                End If
            Next
            Return tsol_eli_nonschermato
        End If


    End Function
    ''' <summary>
    ''' Il Nome dell'orientamento della struttura da affiancare alla scritta ETSI Istanziato per nord = "N", est= "E", eccc... ovest="W", nord est ="NE" etc... senza nessuna distinzione tra "N1.N2.N".. o S1.s..
    ''' </summary>
    ''' <value>se H = ZONA HORAIZONTAL, oppure R=ROTATED, UNIFORM, ... es ETSI H THERMAL MASS </value>
    ''' <returns>se = N1 ritorna "N", H </returns>
    ''' 
    Public Property Orientat() As String
        Get
            ' Maps the enum to a one-letter code, with H shown as "-"; any other enum value yields
            ' an empty string.
            Select Case V_main_orientation
                Case E_ORIENTATION.E : Return "E"
                Case E_ORIENTATION.W : Return "W"
                Case E_ORIENTATION.N : Return "N"
                Case E_ORIENTATION.S : Return "S"
                Case E_ORIENTATION.H : Return "-"
            End Select
            Return String.Empty
        End Get
        Set(ByVal value As String)
            ' Unrecognised codes, including the empty string the getter can return, leave
            ' V_main_orientation unchanged.
            Select Case value
                Case "E"
                    V_main_orientation = E_ORIENTATION.E
                Case "W"
                    V_main_orientation = E_ORIENTATION.W
                Case "N"
                    V_main_orientation = E_ORIENTATION.N
                Case "S"
                    V_main_orientation = E_ORIENTATION.S
                Case "-"
                    V_main_orientation = E_ORIENTATION.H
            End Select
        End Set
    End Property

    ''''calcola il flusso sulla base delle coordinate totalmente
    Public ReadOnly Property Orientamento_From_Gamma As String
        Get
            ' Beta = 0 counts as horizontal before Gamma is examined.
            If Beta = 0 Then Return "H"

            ' Gamma is split into 45-degree sectors: 0 is S, negative angles are the E side,
            ' positive angles the O side, and ±180 is N. Adjacent ranges share their boundaries
            ' and the first matching test wins, so -157.5 gives N, -22.5 gives SE and 157.5 gives
            ' N. Values outside -180..180 give an empty string. West-side sectors use O, not the W
            ' used by Orientat.
            Dim myZone As Double = Gamma
            If myZone >= -180 AndAlso myZone <= -157.5 Then ' N
                Return "N"
            ElseIf myZone >= 157.5 AndAlso myZone <= 180 Then 'N
                Return "N"
            ElseIf myZone >= -157.5 AndAlso myZone <= -112.5 Then  'NE
                Return "NE"
            ElseIf myZone >= -112.5 AndAlso myZone <= -67.5 Then   'E
                Return "E"
            ElseIf myZone >= -67.5 AndAlso myZone <= -22.5 Then 'SE
                Return "SE"
            ElseIf myZone >= -22.5 AndAlso myZone <= 22.5 Then   'S
                Return "S"
            ElseIf myZone >= 22.5 AndAlso myZone <= 67.5 Then 'SO
                Return "SO"
            ElseIf myZone >= 67.5 AndAlso myZone <= 112.5 Then   'O
                Return "O"
            ElseIf myZone >= 112.5 AndAlso myZone <= 157.5 Then  'NO
                Return "NO"
            ElseIf myZone >= 157.5 AndAlso myZone <= 157.5 Then
                Return "NO"
            Else
                Return ""
            End If
        End Get

    End Property

    ''' <summary>
    ''' Sets the defaults hci 3, hri 5, hce 15, hre 8, Fsk 0.5 and vertical tilt, and creates the
    ''' lists so Calcola, Clone and ReadXml can append without null checks. With these defaults the
    ''' surface resistances in Calcola are 1/8 = 0.125 and 1/23 ≈ 0.0435. overHang, the fins and ZTU
    ''' stay Nothing.
    ''' </summary>
    Public Sub New()
        hci_eli = 3
        hce_eli = 15
        hri_eli = 5
        hre_eli = 8
        Fsk_eli = 0.5
        tilt = E_TILT.V
        Me.kpli_list_eli = New List(Of Double)
        Me.asol_pli_list_eli = New List(Of Double)
        Me.hpli_list_eli = New List(Of Double)
        Me.obstacle = New List(Of clEN_ISO_DIS_52016_Obstacle)
    End Sub

    ''' <summary>
    ''' Procedura che calcola tutti i valori del capitolo 6.5.2 delle tabelle ETSI
    ''' </summary>
    Public Sub Calcola()
        ' Two-node model: the core resistance Rc is what remains of 1/Ueli_inp after both surface
        ' resistances, and it becomes the single conductance hpli_1. For example, Ueli_inp 2 with
        ' default coefficients gives 0.5 - 0.125 - 0.0435 = 0.3315, so hpli_1 ≈ 3.02.
        Ueli = Ueli_inp

        ' A zero coefficient sum gives a surface resistance of 0 instead of a division by zero.
        Dim Rsi_eli = If(hci_eli + hri_eli = 0, 0, 1 / (hci_eli + hri_eli))

        Dim Rse_eli = If(hce_eli + hre_eli = 0, 0, 1 / (hce_eli + hre_eli))

        Rc_eli = 1 / Ueli_inp - Rsi_eli - Rse_eli

        hpli_1_eli = 1 / Rc_eli
        hpli_1_eli_non_osc = hpli_1_eli
        hpli_2_eli = 0
        hpli_3_eli = 0
        hpli_4_eli = 0
        ' The lists are appended to and never cleared, so they mirror the numbered properties only
        ' after a single run on an object whose lists started empty.
        Me.hpli_list_eli.Add(1 / Rc_eli)


        ' Obscured variant: DeltaR is added before the surfaces are subtracted. With the numbers
        ' above and DeltaR 0.15, Rc becomes 0.4815 and hpli_1_eli_osc ≈ 2.08.
        Dim Rc_eli_OSCURATA = 1 / Ueli_inp + DeltaR - Rsi_eli - Rse_eli
        hpli_1_eli_osc = 1 / Rc_eli_OSCURATA

        kpli_1_eli = 0
        kpli_2_eli = 0
        kpli_3_eli = 0
        kpli_4_eli = 0
        ' Two zero entries, one per node, so this model stores no heat capacity in either node.
        Me.kpli_list_eli.Add(0)
        Me.kpli_list_eli.Add(0)
        asol_pli_1_eli = 0
        asol_pli_2_eli = 0
        asol_pli_3_eli = 0
        asol_pli_4_eli = 0
        ' Solar absorption goes only to the last node, matching the last asol list entry.
        asol_pli_5_eli = Me.asol_eli
        Me.asol_pli_list_eli.Add(0)
        Me.asol_pli_list_eli.Add(asol_eli)

        ' The transmittance is taken straight from gw_eli and also stored as the unshaded value;
        ' the shaded value is left as it was.
        tsol_eli = Me.gw_eli 'v 24-4-9
        tsol_eli_nonschermato = tsol_eli
        Pln = 2

    End Sub

    ''''Organizza in modo automatico tutti i dati liberi di un ID su un ELI in una struttura opaca
    ''''la logica iniziale prevede che si adottino solo dati liberi
    Public Sub Calcola(ByVal lambda_g As Double, ByVal rhoc As Double, Optional ByVal Rc_eli As Double = -1)
        Ueli = Ueli_inp
        ' Here Rc is the whole 1/Ueli_inp, with no surface resistances removed.
        Me.Rc_eli = 1 / Ueli_inp
        asol_pli_1_eli = 0
        asol_pli_2_eli = 0
        asol_pli_3_eli = 0
        asol_pli_4_eli = 0
        asol_pli_5_eli = Me.asol_eli

        ' Node 5 alone gets solar absorption; these appends happen even when SchemaUtente triggers
        ' the early exit below.
        Me.asol_pli_list_eli.Add(0)
        Me.asol_pli_list_eli.Add(0)
        Me.asol_pli_list_eli.Add(0)
        Me.asol_pli_list_eli.Add(0)
        Me.asol_pli_list_eli.Add(asol_eli)
        tsol_eli = 0

        Pln = 5
        If Me.SchemaUtente Then Exit Sub
        Select Case Me.Subtype
            Case E_SUBTYPE.GR
                ' For GR, Rn = 0.5 / lambda_g is added in series, and the four links' resistances
                ' Rn/2, Rc/4 + Rn/2, Rc/2 and Rc/4 sum to Rc + Rn. For example, lambda_g 2 and
                ' Ueli_inp 0.5 give Rn 0.25 and Rc 2, so hpli is 8, 1.6, 1, 2.
                Dim Rn = 0.5 / lambda_g
                hpli_1_eli = 2 / Rn
                hpli_2_eli = 1 / (Me.Rc_eli / 4 + Rn / 2)

                hpli_3_eli = 2 / Me.Rc_eli
                hpli_4_eli = 4 / Me.Rc_eli
                Me.hpli_list_eli.Add(hpli_1_eli)
                Me.hpli_list_eli.Add(hpli_2_eli)
                Me.hpli_list_eli.Add(hpli_3_eli)
                Me.hpli_list_eli.Add(hpli_4_eli)
            Case Else
                ' Otherwise the resistance is split 1/6, 1/3, 1/3, 1/6 over the four links, so
                ' their series sum is exactly Rc; with Rc 2 the values are 3, 1.5, 1.5, 3.
                hpli_1_eli = 6 / Me.Rc_eli
                hpli_2_eli = 3 / Me.Rc_eli
                hpli_3_eli = 3 / Me.Rc_eli
                hpli_4_eli = 6 / Me.Rc_eli
                Me.hpli_list_eli.Add(hpli_1_eli)
                Me.hpli_list_eli.Add(hpli_2_eli)
                Me.hpli_list_eli.Add(hpli_3_eli)
                Me.hpli_list_eli.Add(hpli_4_eli)
        End Select

        If Me.Subtype = E_SUBTYPE.GR Then
            ' For GR, node 4 holds Cessc_ni = 0.5 * rhoc for every listed class and node 5 holds
            ' nothing. km_eli goes to node 1 (I), node 3 (E and IE, with IE also putting Cessc_ni
            ' on node 2), nodes 1-3 as 0.25/0.5/0.25 (D), or node 2 (M). A class not listed leaves
            ' the kpli properties and list untouched.
            Dim Cessc_ni = 0.5 * rhoc
            Select Case Me.Class
                Case E_CLASS.I
                    kpli_5_eli = 0 '  =LIBERO+według własnego uznania
                    kpli_4_eli = 1 * Cessc_ni
                    kpli_3_eli = 0
                    kpli_2_eli = 0
                    kpli_1_eli = 1 * km_eli
                    Me.kpli_list_eli.Add(kpli_1_eli)
                    Me.kpli_list_eli.Add(kpli_2_eli)
                    Me.kpli_list_eli.Add(kpli_3_eli)
                    Me.kpli_list_eli.Add(kpli_4_eli)
                    Me.kpli_list_eli.Add(kpli_5_eli)
                Case E_CLASS.E
                    kpli_5_eli = 0
                    kpli_4_eli = 1 * Cessc_ni
                    kpli_3_eli = 1 * km_eli
                    kpli_2_eli = 0
                    kpli_1_eli = 0
                    Me.kpli_list_eli.Add(kpli_1_eli)
                    Me.kpli_list_eli.Add(kpli_2_eli)
                    Me.kpli_list_eli.Add(kpli_3_eli)
                    Me.kpli_list_eli.Add(kpli_4_eli)
                    Me.kpli_list_eli.Add(kpli_5_eli)
                Case E_CLASS.IE
                    kpli_5_eli = 0
                    kpli_4_eli = 1 * Cessc_ni
                    kpli_3_eli = 1 * km_eli
                    kpli_2_eli = 1 * Cessc_ni
                    kpli_1_eli = 0
                    Me.kpli_list_eli.Add(kpli_1_eli)
                    Me.kpli_list_eli.Add(kpli_2_eli)
                    Me.kpli_list_eli.Add(kpli_3_eli)
                    Me.kpli_list_eli.Add(kpli_4_eli)
                    Me.kpli_list_eli.Add(kpli_5_eli)
                Case E_CLASS.D
                    kpli_5_eli = 0
                    kpli_4_eli = 1 * Cessc_ni
                    kpli_3_eli = 0.25 * km_eli
                    kpli_2_eli = 0.5 * km_eli
                    kpli_1_eli = 0.25 * km_eli
                    Me.kpli_list_eli.Add(kpli_1_eli)
                    Me.kpli_list_eli.Add(kpli_2_eli)
                    Me.kpli_list_eli.Add(kpli_3_eli)
                    Me.kpli_list_eli.Add(kpli_4_eli)
                    Me.kpli_list_eli.Add(kpli_5_eli)
                Case E_CLASS.M
                    kpli_5_eli = 0
                    kpli_4_eli = 1 * Cessc_ni
                    kpli_3_eli = 0
                    kpli_2_eli = 1 * km_eli
                    kpli_1_eli = 0
                    Me.kpli_list_eli.Add(kpli_1_eli)
                    Me.kpli_list_eli.Add(kpli_2_eli)
                    Me.kpli_list_eli.Add(kpli_3_eli)
                    Me.kpli_list_eli.Add(kpli_4_eli)
                    Me.kpli_list_eli.Add(kpli_5_eli)
            End Select
        Else
            ' Otherwise the shares of km_eli sum to 1: node 1 (I), node 5 (E), 1/8, 1/4, 1/4, 1/4,
            ' 1/8 (D), half on each of nodes 1 and 5 (IE), or node 3 (M).
            Select Case Me.Class
                Case E_CLASS.I
                    kpli_1_eli = 1 * km_eli
                    kpli_2_eli = 0
                    kpli_3_eli = 0
                    kpli_4_eli = 0
                    kpli_5_eli = 0
                    Me.kpli_list_eli.Add(kpli_1_eli)
                    Me.kpli_list_eli.Add(kpli_2_eli)
                    Me.kpli_list_eli.Add(kpli_3_eli)
                    Me.kpli_list_eli.Add(kpli_4_eli)
                    Me.kpli_list_eli.Add(kpli_5_eli)
                Case E_CLASS.E
                    kpli_1_eli = 0
                    kpli_2_eli = 0
                    kpli_3_eli = 0
                    kpli_4_eli = 0
                    kpli_5_eli = 1 * km_eli
                    Me.kpli_list_eli.Add(kpli_1_eli)
                    Me.kpli_list_eli.Add(kpli_2_eli)
                    Me.kpli_list_eli.Add(kpli_3_eli)
                    Me.kpli_list_eli.Add(kpli_4_eli)
                    Me.kpli_list_eli.Add(kpli_5_eli)
                Case E_CLASS.D
                    kpli_1_eli = 0.125 * km_eli
                    kpli_2_eli = 0.25 * km_eli
                    kpli_3_eli = 0.25 * km_eli
                    kpli_4_eli = 0.25 * km_eli
                    kpli_5_eli = 0.125 * km_eli
                    Me.kpli_list_eli.Add(kpli_1_eli)
                    Me.kpli_list_eli.Add(kpli_2_eli)
                    Me.kpli_list_eli.Add(kpli_3_eli)
                    Me.kpli_list_eli.Add(kpli_4_eli)
                    Me.kpli_list_eli.Add(kpli_5_eli)
                Case E_CLASS.IE
                    kpli_1_eli = 0.5 * km_eli
                    kpli_2_eli = 0
                    kpli_3_eli = 0
                    kpli_4_eli = 0
                    kpli_5_eli = 0.5 * km_eli
                    Me.kpli_list_eli.Add(kpli_1_eli)
                    Me.kpli_list_eli.Add(kpli_2_eli)
                    Me.kpli_list_eli.Add(kpli_3_eli)
                    Me.kpli_list_eli.Add(kpli_4_eli)
                    Me.kpli_list_eli.Add(kpli_5_eli)
                Case E_CLASS.M
                    kpli_1_eli = 0
                    kpli_2_eli = 0
                    kpli_3_eli = 1 * km_eli
                    kpli_4_eli = 0
                    kpli_5_eli = 0
                    Me.kpli_list_eli.Add(kpli_1_eli)
                    Me.kpli_list_eli.Add(kpli_2_eli)
                    Me.kpli_list_eli.Add(kpli_3_eli)
                    Me.kpli_list_eli.Add(kpli_4_eli)
                    Me.kpli_list_eli.Add(kpli_5_eli)
            End Select
        End If

    End Sub

    ''' <summary>
    ''' An alternative five-node setup that sets only the numbered properties and leaves the three
    ''' lists as they were, so afterwards the lists may describe a different split. It does not
    ''' consult SchemaUtente or assign kpli_5_eli.
    ''' </summary>
    Public Sub CalcolaDik(ByVal lambda_g As Double, ByVal rhoc As Double, Optional ByVal Rc_eli As Double = -1)

        Ueli = Ueli_inp
        ' A negative argument, including the default -1, means derive Rc from 1/Ueli_inp minus
        ' both surface resistances; any value of 0 or more is used as given.
        If Rc_eli < 0 Then
            Me.Rc_eli = 1 / Ueli_inp - 1 / (hci_eli + hri_eli) - 1 / (hce_eli + hre_eli)
        Else
            Me.Rc_eli = Rc_eli
        End If
        ' A negative result falls back to 1/Ueli_inp. For example, Ueli_inp 10 with default
        ' coefficients gives 0.1 - 0.125 - 0.0435 < 0, so Rc becomes 0.1.
        If Me.Rc_eli < 0 Then Me.Rc_eli = 1 / Ueli_inp
        ' For GR the links run 4/Rc, 2/Rc, 1/(Rc/4 + Rn/2), 2/Rn, the reverse of Calcola's GR
        ' order, and their series resistances still total Rc + Rn; other subtypes use Calcola's 6,
        ' 3, 3, 6 split.
        If Me.Subtype = E_SUBTYPE.GR Then
            hpli_1_eli = 4 / Me.Rc_eli
        Else
            hpli_1_eli = 6 / Me.Rc_eli
        End If
        If Me.Subtype = E_SUBTYPE.GR Then
            hpli_2_eli = 2 / Me.Rc_eli
        Else
            hpli_2_eli = 3 / Me.Rc_eli
        End If

        'Ipotizzo Xn=0,5
        Dim Rn As Double = 0.5 / lambda_g
        If Me.Subtype = E_SUBTYPE.GR Then
            hpli_3_eli = 1 / (Me.Rc_eli / 4 + Rn / 2)
        Else
            hpli_3_eli = 3 / Me.Rc_eli
        End If
        If Me.Subtype = E_SUBTYPE.GR Then
            hpli_4_eli = 2 / Rn
        Else
            hpli_4_eli = 6 / Me.Rc_eli
        End If

        kpli_1_eli = 0
        If Me.Subtype = E_SUBTYPE.GR Then
            Select Case Me.Class
                Case E_CLASS.I
                    kpli_2_eli = 1 * km_eli
                Case E_CLASS.D
                    kpli_2_eli = 0.5 * km_eli
                Case E_CLASS.M
                    kpli_2_eli = 0.5 * km_eli
                Case Else
                    kpli_2_eli = 0
            End Select
        Else
            Select Case Me.Class
                Case E_CLASS.I
                    kpli_2_eli = 1 * km_eli
                Case E_CLASS.D
                    kpli_2_eli = 0.333 * km_eli
                Case E_CLASS.IE
                    kpli_2_eli = 0
                Case Else
                    kpli_2_eli = 0
            End Select
        End If
        If Me.Subtype = E_SUBTYPE.GR Then
            Select Case Me.Class
                Case E_CLASS.E
                    kpli_3_eli = 1 * km_eli
                Case E_CLASS.D
                    kpli_3_eli = 0.5 * km_eli
                Case E_CLASS.M
                    kpli_3_eli = 0.5 * km_eli
                Case Else
                    kpli_3_eli = 0
            End Select
        Else
            Select Case Me.Class
                Case E_CLASS.M
                    kpli_3_eli = 1 * km_eli
                Case E_CLASS.D
                    kpli_3_eli = 0.333 * km_eli
                Case E_CLASS.IE
                    kpli_3_eli = 0.5 * km_eli
                Case Else
                    kpli_3_eli = 0
            End Select
        End If
        If Me.Subtype = E_SUBTYPE.GR Then
            Dim Cessc_ni = 0.5 * rhoc
            kpli_4_eli = 1 * Cessc_ni
        Else
            Select Case Me.Class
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
    ''' Builds a fresh instance and copies each property, copying list elements one by one and
    ''' replacing the overhang, side fins, ZTU and obstacles with their own Clone results.
    ''' ISol_Eli_Storico is not copied, so the copy starts with an empty history.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        Dim elo As New clEN_ISO_DIS_52016_Structure

        With elo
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

            ' Clearing lists the constructor has just created changes nothing; copying element by
            ' element gives the copy lists separate from the original's.
            .asol_pli_list_eli.Clear()
            For i = 0 To Me.asol_pli_list_eli.Count - 1
                .asol_pli_list_eli.Add(Me.asol_pli_list_eli(i))
            Next
            .kpli_list_eli.Clear()
            For i = 0 To Me.kpli_list_eli.Count - 1
                .kpli_list_eli.Add(Me.kpli_list_eli(i))
            Next
            .hpli_list_eli.Clear()
            For i = 0 To Me.hpli_list_eli.Count - 1
                .hpli_list_eli.Add(Me.hpli_list_eli(i))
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

            ' A child that is Nothing stays Nothing in the copy; obstacles are appended to the
            ' copy's empty list.
            If Not IsNothing(overHang) Then
                .overHang = DirectCast(overHang.Clone, clEN_ISO_DIS_52016_OverHang)
            End If

            If Not IsNothing(obstacle) Then
                If obstacle.Count > 0 Then
                    For i = 0 To obstacle.Count - 1
                        .obstacle.Add(DirectCast(obstacle(i).Clone, clEN_ISO_DIS_52016_Obstacle))
                    Next
                End If
            End If


            .xBari = xBari
            .yBari = yBari
            .zBari = zBari
            .Vx = Vx
            .Vy = Vy
            .Hk = Hk

            If Not IsNothing(RsideFin) Then
                .RsideFin = DirectCast(RsideFin.Clone, clEN_ISO_DIS_52016_SideFin)
            End If
            If Not IsNothing(LsideFin) Then
                .LsideFin = DirectCast(LsideFin.Clone, clEN_ISO_DIS_52016_SideFin)
            End If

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

            If Not IsNothing(ZTU) Then
                .ZTU = DirectCast(ZTU.Clone, clEN_ISO_DIS_52016_ZTU)
            End If

            .T_int_r_mn = T_int_r_mn

            .T_nodo_est = T_nodo_est

            .Livello = Livello
            .SchemaUtente = SchemaUtente
            .Name = Name
            .Codice = Codice
            .Sonda = Sonda
            .km_eli = km_eli

            .Schermata = Me.Schermata
            .Oscurata = Me.Oscurata
            .DeltaR = Me.DeltaR

        End With

        Return elo
    End Function


    ''' <summary>
    ''' Returning Nothing is what IXmlSerializable allows when no schema is supplied.
    ''' </summary>
    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema

        Return Nothing

    End Function

    ''' <summary>
    ''' Reads only when positioned on a "stru" element; otherwise nothing is read and the reader is
    ''' not moved. Under On Error Resume Next, a value that fails to convert skips just that
    ''' assignment, and reading continues.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        On Error Resume Next

        If (reader.Name = "stru") Then
            Dim k As String
            k = ""

            ' Numbers are parsed with Val, which reads '.' as the decimal separator in any
            ' culture, matching the Str output of WriteXml. Enums and booleans go through VB's
            ' implicit string conversions in both directions.
            Name = reader.GetAttribute("n")
            Codice = reader.GetAttribute("cod")
            Id = reader.GetAttribute("id")
            Subtype = CType(reader.GetAttribute("sb"), E_SUBTYPE)
            [Class] = CType(reader.GetAttribute("c"), E_CLASS)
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
            tilt = CType(reader.GetAttribute("t"), E_TILT)
            tsol_eli = Val(reader.GetAttribute("ts"))

            Ueli = Val(reader.GetAttribute("u"))
            Ueli_inp = Val(reader.GetAttribute("ue"))

            V_main_orientation = CType(reader.GetAttribute("v"), E_ORIENTATION)
            km_eli = Val(reader.GetAttribute("km"))

            ' These attributes are optional: MoveToAttribute returns False when one is absent, so
            ' the property keeps its current value, which on a fresh object is the constructor
            ' default.
            If reader.MoveToAttribute("h5") Then hpli_1_eli_non_osc = Val(reader.GetAttribute("h5"))
            If reader.MoveToAttribute("h6") Then hpli_1_eli_osc = Val(reader.GetAttribute("h6"))
            If reader.MoveToAttribute("ts1") Then tsol_eli_nonschermato = Val(reader.GetAttribute("ts1"))
            If reader.MoveToAttribute("ts2") Then tsol_eli_schermato = Val(reader.GetAttribute("ts2"))

            ' GetAttribute returns Nothing for a missing "ute", which VB treats as equal to "", so
            ' SchemaUtente is taken from a present, non-empty value and is forced False further
            ' down otherwise.
            k = reader.GetAttribute("ute")
            If k <> "" Then
                SchemaUtente = CType(k, Boolean)
            End If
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

            If reader.MoveToAttribute("Schermata") Then Schermata = reader.GetAttribute("Schermata")
            If reader.MoveToAttribute("Oscurata") Then Oscurata = reader.GetAttribute("Oscurata")

            If reader.MoveToAttribute("DeltaR") Then DeltaR = Val(reader.GetAttribute("DeltaR"))

            If reader.MoveToAttribute("IAuto") Then IAuto = reader.GetAttribute("IAuto")
            If reader.MoveToAttribute("IThreshold_min") Then IThreshold_min = Val(reader.GetAttribute("IThreshold_min"))
            If reader.MoveToAttribute("IThreshold_max") Then IThreshold_max = Val(reader.GetAttribute("IThreshold_max"))
            If reader.MoveToAttribute("IThreshold_Timeshift") Then IThreshold_Timeshift = Val(reader.GetAttribute("IThreshold_Timeshift"))
            If reader.MoveToAttribute("q_vetro") Then q_vetro = Val(reader.GetAttribute("q_vetro"))
            If reader.MoveToAttribute("p_vetro") Then p_vetro = Val(reader.GetAttribute("p_vetro"))

            If reader.MoveToAttribute("fw_orario_strutt") Then fw_orario_strutt = Val(reader.GetAttribute("fw_orario_strutt"))
            Dim i, p1 As Integer
            i = 0

            ' List values come in two naming schemes. One uses count attributes Nhpli_list_eli,
            ' Nkpli_list_eli and Nasol_pli_list_eli with indexed names; the other uses Np, Nk and
            ' Na with hp0, kp0, aj0 and so on, which WriteXml produces. A list is cleared and
            ' refilled only if its count attribute exists, and the first scheme's kpli and asol
            ' counts are checked only when its hpli count is present.
            If reader.MoveToAttribute("Nhpli_list_eli") Then
                If reader.MoveToAttribute("Nhpli_list_eli") Then
                    Me.hpli_list_eli.Clear()
                    i = Val(reader.GetAttribute("Nhpli_list_eli"))
                    For p1 = 0 To i - 1
                        Me.hpli_list_eli.Add(Val(reader.GetAttribute("hpli_list_eli" & p1)))
                    Next
                End If
                If reader.MoveToAttribute("Nkpli_list_eli") Then
                    Me.kpli_list_eli.Clear()
                    i = Val(reader.GetAttribute("Nkpli_list_eli"))
                    For p1 = 0 To i - 1
                        Me.kpli_list_eli.Add(Val(reader.GetAttribute("kpli_list_eli" & p1)))
                    Next
                End If
                If reader.MoveToAttribute("Nasol_pli_list_eli") Then
                    Me.asol_pli_list_eli.Clear()
                    i = Val(reader.GetAttribute("Nasol_pli_list_eli"))
                    For p1 = 0 To i - 1
                        Me.asol_pli_list_eli.Add(Val(reader.GetAttribute("asol_pli_list_eli" & p1)))
                    Next
                End If
            Else
                ''old version
                If reader.MoveToAttribute("Np") Then
                    If reader.MoveToAttribute("Np") Then
                        Me.hpli_list_eli.Clear()
                        i = Val(reader.GetAttribute("Np"))
                        For p1 = 0 To i - 1
                            Me.hpli_list_eli.Add(Val(reader.GetAttribute("hp" & p1)))
                        Next
                    End If
                    If reader.MoveToAttribute("Nk") Then
                        Me.kpli_list_eli.Clear()
                        i = Val(reader.GetAttribute("Nk"))
                        For p1 = 0 To i - 1
                            Me.kpli_list_eli.Add(Val(reader.GetAttribute("kp" & p1)))
                        Next
                    End If
                    If reader.MoveToAttribute("Na") Then
                        Me.asol_pli_list_eli.Clear()
                        i = Val(reader.GetAttribute("Na"))
                        For p1 = 0 To i - 1
                            Me.asol_pli_list_eli.Add(Val(reader.GetAttribute("aj" & p1)))
                        Next
                    End If
                End If

            End If


            ' ReadStartElement first moves the reader back from the attribute MoveToAttribute left
            ' it on to the owning element, through MoveToContent, and then steps into the
            ' children.
            reader.ReadStartElement("stru")
            ' Children are matched by position in WriteXml's order: an optional overhang, then up
            ' to two "sfi" elements (the first becomes RsideFin, the second LsideFin), then ZTU. A
            ' lone left fin that was written therefore comes back as RsideFin.
            If (reader.Name = "ovh") Then
                overHang = New clEN_ISO_DIS_52016_OverHang
                overHang.ReadXml(reader)
            End If
            If (reader.Name = "sfi") Then
                RsideFin = New clEN_ISO_DIS_52016_SideFin

                RsideFin.ReadXml(reader)

            End If

            If (reader.Name = "sfi") Then
                LsideFin = New clEN_ISO_DIS_52016_SideFin
                LsideFin.ReadXml(reader)
            End If
            If (reader.Name = "ztu") Then
                ZTU = New clEN_ISO_DIS_52016_ZTU
                ZTU.ReadXml(reader)
            End If

            ' The obstacle list is replaced, and at most 12 consecutive "obs" elements are read.
            obstacle = New System.Collections.Generic.List(Of clEN_ISO_DIS_52016_Obstacle)
            For i = 0 To 11
                If (reader.Name = "obs") Then
                    Dim obs As clEN_ISO_DIS_52016_Obstacle

                    obs = New clEN_ISO_DIS_52016_Obstacle
                    obs.ReadXml(reader)
                    obstacle.Add(obs)

                Else
                    Exit For
                End If
            Next

            If k = "" Then SchemaUtente = False
            ''***********************************************
            If (reader.Name = "stru" And reader.NodeType = System.Xml.XmlNodeType.EndElement) Then

                ' The end tag is consumed only if the reader is on it, which leaves the caller
                ' positioned after this element.
                reader.ReadEndElement()

            End If


        End If
    End Sub

    ''' <summary>
    ''' Writes one "stru" element: all attributes first, since XmlWriter accepts attributes only
    ''' before child content, then the children in the order ReadXml expects. Str always uses '.'
    ''' and prefixes non-negative numbers with a space, hence the Trim calls.
    ''' </summary>
    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next
        writer.WriteStartElement("stru")
        writer.WriteAttributeString("n", Name)
        writer.WriteAttributeString("cod", Codice)
        writer.WriteAttributeString("id", Str(Id))
        writer.WriteAttributeString("sb", Subtype)
        writer.WriteAttributeString("c", [Class])
        writer.WriteAttributeString("A", Str(Aeli).Trim)
        writer.WriteAttributeString("as", Str(asol_eli).Trim)
        writer.WriteAttributeString("as1", Str(asol_pli_1_eli).Trim)
        writer.WriteAttributeString("as2", Str(asol_pli_2_eli).Trim)
        writer.WriteAttributeString("as3", Str(asol_pli_3_eli).Trim)
        writer.WriteAttributeString("as4", Str(asol_pli_4_eli).Trim)
        writer.WriteAttributeString("as5", Str(asol_pli_5_eli).Trim)

        writer.WriteAttributeString("F", Str(Fsk_eli).Trim)
        writer.WriteAttributeString("g", Str(gw_eli).Trim)
        writer.WriteAttributeString("hce", Str(hce_eli).Trim)
        writer.WriteAttributeString("hci", Str(hci_eli).Trim)
        writer.WriteAttributeString("hre", Str(hre_eli).Trim)
        writer.WriteAttributeString("hri", Str(hri_eli).Trim)

        writer.WriteAttributeString("h1", Str(hpli_1_eli).Trim)
        writer.WriteAttributeString("h2", Str(hpli_2_eli).Trim)
        writer.WriteAttributeString("h3", Str(hpli_3_eli).Trim)
        writer.WriteAttributeString("h4", Str(hpli_4_eli).Trim)

        writer.WriteAttributeString("k1", Str(kpli_1_eli).Trim)
        writer.WriteAttributeString("k2", Str(kpli_2_eli).Trim)
        writer.WriteAttributeString("k3", Str(kpli_3_eli).Trim)
        writer.WriteAttributeString("k4", Str(kpli_4_eli).Trim)
        writer.WriteAttributeString("k5", Str(kpli_5_eli).Trim)
        writer.WriteAttributeString("p", Str(Pln).Trim)
        writer.WriteAttributeString("ri", Str(Rc_eli).Trim)


        writer.WriteAttributeString("t", tilt)
        writer.WriteAttributeString("ts", Str(tsol_eli).Trim)
        writer.WriteAttributeString("u", Str(Ueli).Trim)
        writer.WriteAttributeString("ue", Str(Ueli_inp).Trim)
        writer.WriteAttributeString("v", V_main_orientation)
        writer.WriteAttributeString("km", Str(km_eli).Trim)

        writer.WriteAttributeString("h5", Str(hpli_1_eli_non_osc).Trim)
        writer.WriteAttributeString("h6", Str(hpli_1_eli_osc).Trim)
        writer.WriteAttributeString("ts1", Str(tsol_eli_nonschermato).Trim)
        writer.WriteAttributeString("ts2", Str(tsol_eli_schermato).Trim)

        writer.WriteAttributeString("ute", SchemaUtente)

        writer.WriteAttributeString("bt", Str(Beta).Trim)
        writer.WriteAttributeString("gm", Str(Gamma).Trim)
        writer.WriteAttributeString("hk", Str(Hk).Trim)


        ' These are written only when non-zero or True. On reading, an absent one leaves the
        ' property unchanged, which equals 0 or False only on a freshly constructed object.
        If Vx <> 0 Then writer.WriteAttributeString("Vx", Str(Vx).Trim)
        If Vy <> 0 Then writer.WriteAttributeString("Vy", Str(Vy).Trim)
        If xBari <> 0 Then writer.WriteAttributeString("xBari", Str(xBari).Trim)
        If yBari <> 0 Then writer.WriteAttributeString("yBari", Str(yBari).Trim)
        If zBari <> 0 Then writer.WriteAttributeString("zBari", Str(zBari).Trim)
        If Livello <> 0 Then writer.WriteAttributeString("Livello", Str(Livello).Trim)
        If Fi_sol_zi <> 0 Then writer.WriteAttributeString("Fi_sol_zi", Str(Fi_sol_zi).Trim)
        If Fi_int_a <> 0 Then writer.WriteAttributeString("Fi_int_a", Str(Fi_int_a).Trim)

        If Fsh <> 0 Then writer.WriteAttributeString("Fsh", Str(Fsh).Trim)
        If T_nodo_est <> 0 Then writer.WriteAttributeString("T_nodo_est", Str(T_nodo_est).Trim)
        If T_int_r_mn <> 0 Then writer.WriteAttributeString("T_int_r_mn", Str(T_int_r_mn).Trim)
        If Isoleli <> 0 Then writer.WriteAttributeString("Isoleli", Str(Isoleli).Trim)
        If Isoleli_dir <> 0 Then writer.WriteAttributeString("Isoleli_dir", Str(Isoleli_dir).Trim)
        If extraF <> 0 Then writer.WriteAttributeString("extraF", Str(extraF).Trim)
        If hksun <> 0 Then writer.WriteAttributeString("hksun", Str(hksun).Trim)
        If wksun <> 0 Then writer.WriteAttributeString("wksun", Str(wksun).Trim)

        If Schermata Then writer.WriteAttributeString("Schermata", Schermata.ToString)
        If Oscurata Then writer.WriteAttributeString("Oscurata", Oscurata.ToString)
        If DeltaR <> 0 Then writer.WriteAttributeString("DeltaR", Str(DeltaR).Trim)

        If IAuto Then writer.WriteAttributeString("IAuto", IAuto.ToString)
        If IThreshold_min <> 0 Then writer.WriteAttributeString("IThreshold_min", Str(IThreshold_min).Trim)
        If IThreshold_max <> 0 Then writer.WriteAttributeString("IThreshold_max", Str(IThreshold_max).Trim)
        If IThreshold_Timeshift <> 0 Then writer.WriteAttributeString("IThreshold_Timeshift", Str(IThreshold_Timeshift).Trim)
        If q_vetro <> 0 Then writer.WriteAttributeString("q_vetro", Str(q_vetro).Trim)
        If p_vetro <> 0 Then writer.WriteAttributeString("p_vetro", Str(p_vetro).Trim)
        If fw_orario_strutt <> 0 Then writer.WriteAttributeString("fw_orario_strutt", Str(fw_orario_strutt).Trim)


        ' Each list is written as a count attribute followed by one indexed attribute per element,
        ' using the Np/Nk/Na scheme.
        writer.WriteAttributeString("Np", Str(hpli_list_eli.Count).Trim)
        For i As Integer = 0 To Me.hpli_list_eli.Count - 1
            writer.WriteAttributeString("hp" & i, Str(Me.hpli_list_eli(i)).Trim)
        Next
        writer.WriteAttributeString("Nk", Str(kpli_list_eli.Count).Trim)
        For i As Integer = 0 To Me.kpli_list_eli.Count - 1
            writer.WriteAttributeString("kp" & i, Str(Me.kpli_list_eli(i)).Trim)
        Next

        writer.WriteAttributeString("Na", Str(asol_pli_list_eli.Count).Trim)
        For i As Integer = 0 To Me.asol_pli_list_eli.Count - 1
            writer.WriteAttributeString("aj" & i, Str(Me.asol_pli_list_eli(i)).Trim)
        Next

        ' This order (overhang, right fin, left fin, ZTU, obstacles) must match the positional
        ' matching in ReadXml.
        If Not (overHang Is Nothing) Then overHang.WriteXml(writer)
        If Not (RsideFin Is Nothing) Then RsideFin.WriteXml(writer)
        If Not (LsideFin Is Nothing) Then LsideFin.WriteXml(writer)
        If Not (ZTU Is Nothing) Then ZTU.WriteXml(writer)
        If Not (obstacle Is Nothing) Then
            For i = 0 To obstacle.Count - 1
                obstacle(i).WriteXml(writer)
            Next
        End If
        writer.WriteEndElement()
    End Sub

End Class
End Namespace

' Holds one calculation's output for a certificate as plain read/write properties over private
' fields. The values are ratios named Eta and their limits, Qp_i and Qdel_i quantities split by
' energy source, produced and Q-named energies, three plant collections, text descriptors and day
' counts. Each getter returns its field as is and each setter stores the incoming value with no
' check or side effect, so properties can be set and read in any order and none updates another.
' Because the class implements IXmlSerializable, XmlSerializer calls the class's own ReadXml and
' WriteXml instead of reflecting over these public properties, so adding a property here does not
' by itself put it into the XML.
Option Strict Off
Option Explicit On
Imports RensaTra

Partial Public Class clCertificazione_OUTPUT
    Implements System.Xml.Serialization.IXmlSerializable, System.ICloneable

#Region "Membri pubblici"
    ''' <summary>
    ''' The setter takes any Double, including negatives, NaN or infinity, and stores it unchanged.
    ''' Any range rule for this limit therefore has to be applied by the code that assigns it.
    ''' </summary>
    Public Property Ep_V_Limite_nren_PRO() As Double
        Get
            Return _Ep_V_Limite_nren_PRO
        End Get
        Set(ByVal Value As Double)
            _Ep_V_Limite_nren_PRO = Value
        End Set
    End Property
    ''' <summary>
    ''' Stored apart from the nren limit above, and neither one is derived from the other. Changing
    ''' one leaves the other at its last assigned value.
    ''' </summary>
    Public Property Ep_V_Limite_ren_PRO() As Double
        Get
            Return _Ep_V_Limite_ren_PRO
        End Get
        Set(ByVal Value As Double)
            _Ep_V_Limite_ren_PRO = Value
        End Set
    End Property

    ''' <summary>
    ''' The value is stored exactly as assigned. None of the accessors in this region read it, so
    ''' flipping it changes no other property of this instance.
    ''' </summary>
    Public Property Cened() As Boolean
        Get
            Return _Cened
        End Get
        Set(ByVal Value As Boolean)
            _Cened = Value
        End Set
    End Property

    ''' <summary>
    ''' The tot, nren and ren values are three independent fields. Setting Eta_g_H_nren or
    ''' Eta_g_H_ren leaves Eta_g_H_tot as it was, so code that changes one part must also assign the
    ''' total if the three are to stay consistent.
    ''' </summary>
    Public Property Eta_g_H_tot() As Double
        Get
            Return _Eta_g_H_tot
        End Get
        Set(ByVal Value As Double)
            _Eta_g_H_tot = Value
        End Set
    End Property

    Public Property Eta_g_H_nren() As Double
        Get
            Return _Eta_g_H_nren
        End Get
        Set(ByVal Value As Double)
            _Eta_g_H_nren = Value
        End Set
    End Property
    Public Property Eta_g_H_ren() As Double
        Get
            Return _Eta_g_H_ren
        End Get
        Set(ByVal Value As Double)
            _Eta_g_H_ren = Value
        End Set
    End Property

    ''' <summary>
    ''' The CER and PRO limits are separate fields, and no accessor compares either of them with
    ''' Eta_g_H_nren. A check such as 0.85 against a limit of 0.80 has to be made by whoever reads
    ''' both values.
    ''' </summary>
    Public Property Eta_g_H_limite_nren_CER() As Double
        Get
            Return _Eta_g_H_limite_nren_CER
        End Get
        Set(ByVal Value As Double)
            _Eta_g_H_limite_nren_CER = Value
        End Set
    End Property

    Public Property Eta_g_H_limite_nren_PRO() As Double
        Get
            Return _Eta_g_H_limite_nren_PRO
        End Get
        Set(ByVal Value As Double)
            _Eta_g_H_limite_nren_PRO = Value
        End Set
    End Property

    ''' <summary>
    ''' The H and C vRIF limits are kept as single totals with no nren/ren split. Each one is set
    ''' and read on its own.
    ''' </summary>
    Public Property Eta_g_H_limite_vRIF_tot_PRO() As Double
        Get
            Return _Eta_g_H_limite_vRIF_tot_PRO
        End Get
        Set(ByVal Value As Double)
            _Eta_g_H_limite_vRIF_tot_PRO = Value
        End Set
    End Property
    Public Property Eta_g_C_limite_vRIF_tot_PRO() As Double
        Get
            Return _Eta_g_C_limite_vRIF_tot_PRO
        End Get
        Set(ByVal Value As Double)
            _Eta_g_C_limite_vRIF_tot_PRO = Value
        End Set
    End Property


    ''' <summary>
    ''' The W group follows the same pattern as the H group above: a total, an nren part, a ren
    ''' part, and separate CER and PRO limits. All five are independent fields, and none is
    ''' recomputed when another changes.
    ''' </summary>
    Public Property Eta_g_W_tot() As Double
        Get
            Return _Eta_g_W_tot
        End Get
        Set(ByVal Value As Double)
            _Eta_g_W_tot = Value
        End Set
    End Property

    Public Property Eta_g_W_nren() As Double
        Get
            Return _Eta_g_W_nren
        End Get
        Set(ByVal Value As Double)
            _Eta_g_W_nren = Value
        End Set
    End Property
    Public Property Eta_g_W_ren() As Double
        Get
            Return _Eta_g_W_ren
        End Get
        Set(ByVal Value As Double)
            _Eta_g_W_ren = Value
        End Set
    End Property

    Public Property Eta_g_W_limite_nren_CER() As Double
        Get
            Return _Eta_g_W_limite_nren_CER
        End Get
        Set(ByVal Value As Double)
            _Eta_g_W_limite_nren_CER = Value
        End Set
    End Property

    Public Property Eta_g_W_limite_nren_PRO() As Double
        Get
            Return _Eta_g_W_limite_nren_PRO
        End Get
        Set(ByVal Value As Double)
            _Eta_g_W_limite_nren_PRO = Value
        End Set
    End Property

    ''' <summary>
    ''' This one HW pair is not split into H and W parts. It is stored apart from the Eta_g_H_* and
    ''' Eta_g_W_* values, so changing those does not update it.
    ''' </summary>
    Public Property Eta_g_HW_nren_Legge192() As Double
        Get
            Return _Eta_g_HW_nren_Legge192
        End Get
        Set(ByVal Value As Double)
            _Eta_g_HW_nren_Legge192 = Value
        End Set
    End Property
    Public Property Eta_g_HW_ren_Legge192() As Double
        Get
            Return _Eta_g_HW_ren_Legge192
        End Get
        Set(ByVal Value As Double)
            _Eta_g_HW_ren_Legge192 = Value
        End Set
    End Property

    ''' <summary>
    ''' The C group repeats the H and W layout of total, nren, ren, CER limit and PRO limit. Each
    ''' value is assigned independently.
    ''' </summary>
    Public Property Eta_g_C_tot() As Double
        Get
            Return _Eta_g_C_tot
        End Get
        Set(ByVal Value As Double)
            _Eta_g_C_tot = Value
        End Set
    End Property

    Public Property Eta_g_C_nren() As Double
        Get
            Return _Eta_g_C_nren
        End Get
        Set(ByVal Value As Double)
            _Eta_g_C_nren = Value
        End Set
    End Property
    Public Property Eta_g_C_ren() As Double
        Get
            Return _Eta_g_C_ren
        End Get
        Set(ByVal Value As Double)
            _Eta_g_C_ren = Value
        End Set
    End Property
    ''' <summary>
    ''' These two use a capital L in Limite, while the H and W limits use limite. VB names are
    ''' case-insensitive, so a new property whose name differs from an existing one only by case
    ''' would clash and fail to compile.
    ''' </summary>
    Public Property Eta_g_C_Limite_nren_CER() As Double
        Get
            Return _Eta_g_C_Limite_nren_CER
        End Get
        Set(ByVal Value As Double)
            _Eta_g_C_Limite_nren_CER = Value
        End Set
    End Property
    Public Property Eta_g_C_Limite_nren_PRO() As Double
        Get
            Return _Eta_g_C_Limite_nren_PRO
        End Get
        Set(ByVal Value As Double)
            _Eta_g_C_Limite_nren_PRO = Value
        End Set
    End Property

    ''' <summary>
    ''' The V, L and T groups expose only a total, with no nren/ren parts or limits beside them.
    ''' </summary>
    Public Property Eta_g_V_tot() As Double
        Get
            Return _Eta_g_V_tot
        End Get
        Set(ByVal Value As Double)
            _Eta_g_V_tot = Value
        End Set
    End Property

    Public Property Eta_g_L_tot() As Double
        Get
            Return _Eta_g_L_tot
        End Get
        Set(ByVal Value As Double)
            _Eta_g_L_tot = Value
        End Set
    End Property

    Public Property Eta_g_T_tot() As Double
        Get
            Return _Eta_g_T_tot
        End Get
        Set(ByVal Value As Double)
            _Eta_g_T_tot = Value
        End Set
    End Property
    ''' <summary>
    ''' The three collections are stored by plain assignment with no check on the incoming value.
    ''' The getter returns exactly what was last stored, so consumers cannot assume an instance is
    ''' present before iterating.
    ''' </summary>
    Public Property CentraliTermiche_H() As cl_CollezioneCentraleTermica
        Get
            Return _CentraliTermiche_H
        End Get
        Set(ByVal Value As cl_CollezioneCentraleTermica)
            _CentraliTermiche_H = Value
        End Set
    End Property
    Public Property CentraliTermiche_W() As cl_CollezioneCentraleTermica
        Get
            Return _CentraliTermiche_W
        End Get
        Set(ByVal Value As cl_CollezioneCentraleTermica)
            _CentraliTermiche_W = Value
        End Set
    End Property
    Public Property CentraliTermiche_C() As cl_CollezioneCentraleTermica
        Get
            Return _CentraliTermiche_C
        End Get
        Set(ByVal Value As cl_CollezioneCentraleTermica)
            _CentraliTermiche_C = Value
        End Set
    End Property


    ''' <summary>
    ''' Text is stored verbatim, with no trimming, case change or check against a set of allowed
    ''' values. If Nothing is assigned, the getter returns Nothing.
    ''' </summary>
    Public Property tipoTerminaliErogazioneSICEE() As String
        Get
            Return _tipoTerminaliErogazioneSICEE
        End Get
        Set(ByVal Value As String)
            _tipoTerminaliErogazioneSICEE = Value
        End Set
    End Property


    Public Property tipoDistribuzioneSICEE() As String
        Get
            Return _tipoDistribuzioneSICEE
        End Get
        Set(ByVal Value As String)
            _tipoDistribuzioneSICEE = Value
        End Set
    End Property

    Public Property tipoRegolazioneSICEE() As String
        Get
            Return _tipoRegolazioneSICEE
        End Get
        Set(ByVal Value As String)
            _tipoRegolazioneSICEE = Value
        End Set
    End Property

    ''' <summary>
    ''' The coefficient and the value named as its limit are stored apart and never compared here. A
    ''' test such as whether 3.2 meets a limit of 3.0 must be done by the reader of both properties.
    ''' </summary>
    Public Property coefficientePrestazionePompaSICEE() As Double
        Get
            Return _coefficientePrestazionePompaSICEE
        End Get
        Set(ByVal Value As Double)
            _coefficientePrestazionePompaSICEE = Value
        End Set
    End Property
    Public Property limiteNormativoPrestazionePompaSICEE() As Double
        Get
            Return _limiteNormativoPrestazionePompaSICEE
        End Get
        Set(ByVal Value As Double)
            _limiteNormativoPrestazionePompaSICEE = Value
        End Set
    End Property

    ''' <summary>
    ''' With Option Strict Off, a Double can be assigned here without CInt. The implicit conversion
    ''' rounds half to even, so 182.5 is stored as 182 and 183.5 as 184. A value outside Integer
    ''' range raises OverflowException at the assignment.
    ''' </summary>
    Public Property ggTotaliRiscaldamento() As Integer
        Get
            Return _ggTotaliRiscaldamento
        End Get
        Set(ByVal Value As Integer)
            _ggTotaliRiscaldamento = Value
        End Set
    End Property
    Public Property ggTotaliRaffrescamento() As Integer
        Get
            Return _ggTotaliRaffrescamento
        End Get
        Set(ByVal Value As Integer)
            _ggTotaliRaffrescamento = Value
        End Set
    End Property

    ''' <summary>
    ''' The e and rg values are independent fields. Neither is combined with the other or with any
    ''' Eta_g_* value in these accessors.
    ''' </summary>
    Public Property Eta_tot_e() As Double
        Get
            Return _Eta_tot_e
        End Get
        Set(ByVal Value As Double)
            _Eta_tot_e = Value
        End Set
    End Property
    Public Property Eta_tot_rg() As Double
        Get
            Return _Eta_tot_rg
        End Get
        Set(ByVal Value As Double)
            _Eta_tot_rg = Value
        End Set
    End Property
    ''' <summary>
    ''' The d, s and gn values for H are stored separately from Eta_g_H_tot. No accessor multiplies,
    ''' adds or checks them against that total, so they can hold values that do not agree with it.
    ''' </summary>
    Public Property Eta_g_d_H() As Double
        Get
            Return _Eta_g_d_H
        End Get
        Set(ByVal Value As Double)
            _Eta_g_d_H = Value
        End Set
    End Property
    Public Property Eta_g_s_H() As Double
        Get
            Return _Eta_g_s_H
        End Get
        Set(ByVal Value As Double)
            _Eta_g_s_H = Value
        End Set
    End Property

    Public Property Eta_g_gn_H() As Double
        Get
            Return _Eta_g_gn_H
        End Get
        Set(ByVal Value As Double)
            _Eta_g_gn_H = Value
        End Set
    End Property


    ''' <summary>
    ''' The W counterparts of d, s and gn behave the same way. They stay as assigned even when
    ''' Eta_g_W_tot changes.
    ''' </summary>
    Public Property Eta_g_d_W() As Double
        Get
            Return _Eta_g_d_W
        End Get
        Set(ByVal Value As Double)
            _Eta_g_d_W = Value
        End Set
    End Property
    Public Property Eta_g_s_W() As Double
        Get
            Return _Eta_g_s_W
        End Get
        Set(ByVal Value As Double)
            _Eta_g_s_W = Value
        End Set
    End Property

    Public Property Eta_g_gn_W() As Double
        Get
            Return _Eta_g_gn_W
        End Get
        Set(ByVal Value As Double)
            _Eta_g_gn_W = Value
        End Set
    End Property

    'AUDIT2018
    Public Property energiaElettricaProdotta_H() As Double
        Get
            ' The H and W produced figures are separate fields. A combined figure is not stored
            ' and has to be formed by adding the two reads, for example 1200 + 300 = 1500.
            Return _energiaElettricaProdotta_H
        End Get
        Set(ByVal Value As Double)
            _energiaElettricaProdotta_H = Value
        End Set
    End Property
    Public Property energiaElettricaProdotta_W() As Double
        Get
            Return _energiaElettricaProdotta_W
        End Get
        Set(ByVal Value As Double)
            _energiaElettricaProdotta_W = Value
        End Set
    End Property

    'AUDIT2018
    Public Property energiaTermicaProdotta_H() As Double
        Get
            ' The thermal counterparts follow the same H/W split as the electrical ones above.
            ' They are independent of those and of each other.
            Return _energiaTermicaProdotta_H
        End Get
        Set(ByVal Value As Double)
            _energiaTermicaProdotta_H = Value
        End Set
    End Property
    Public Property energiaTermicaProdotta_W() As Double
        Get
            Return _energiaTermicaProdotta_W
        End Get
        Set(ByVal Value As Double)
            _energiaTermicaProdotta_W = Value
        End Set
    End Property

    Public Property Qhw_Solare() As Double
        Get
            ' Qhw_Solare is a single value covering both H and W. Nothing here derives
            ' Percentuale_SolareTermico_H or Percentuale_SolareTermico_W from it, so changing it
            ' leaves both percentages at their old values.
            Return _Qhw_Solare
        End Get
        Set(ByVal Value As Double)
            _Qhw_Solare = Value
        End Set
    End Property


    Public Property Qaux_H() As Double
        Get
            ' The H and W values are stored independently, and neither feeds into the Qp_i
            ' quantities below.
            Return _Qaux_H
        End Get
        Set(ByVal Value As Double)
            _Qaux_H = Value
        End Set
    End Property

    Public Property Qaux_W() As Double
        Get
            Return _Qaux_W
        End Get
        Set(ByVal Value As Double)
            _Qaux_W = Value
        End Set
    End Property

    Public Property FabbElettRete_H() As Double
        Get
            ' The grid-drawn figures for H and W are plain Doubles with no link to the
            ' ENERGIA_ELETTRICA Qp_i values. Keeping them consistent is up to the assigning code.
            Return _FabbElettRete_H
        End Get
        Set(ByVal Value As Double)
            _FabbElettRete_H = Value
        End Set
    End Property

    Public Property FabbElettRete_W() As Double
        Get
            Return _FabbElettRete_W
        End Get
        Set(ByVal Value As Double)
            _FabbElettRete_W = Value
        End Set
    End Property
    Public Property Percentuale_SolareTermico_H() As Double
        Get
            ' Whether these hold a 0 to 1 fraction or a 0 to 100 figure is fixed only by the code
            ' that assigns them. The setter accepts either, and values outside both ranges,
            ' unchanged.
            Return _Percentuale_SolareTermico_H
        End Get
        Set(ByVal Value As Double)
            _Percentuale_SolareTermico_H = Value
        End Set
    End Property
    Public Property Percentuale_SolareTermico_W() As Double
        Get
            Return _Percentuale_SolareTermico_W
        End Get
        Set(ByVal Value As Double)
            _Percentuale_SolareTermico_W = Value
        End Set
    End Property

    'note Qp_i_GAS_NATURALE_H, Qp_i_GASOLIO_H... NON includono l'energia utile da solare termico
    Public Property Qp_i_nren_GAS_NATURALE_H() As Single
        Get
            ' Unlike the Double properties above, the Qp_i and Qdel_i quantities are Single and
            ' hold about seven significant digits. With Option Strict Off, a Double is assigned
            ' here silently, so 12345678.9 is stored as 12345679, and 0.1 reads back as
            ' 0.100000001490116 once widened to Double. Adding many of these values in Single
            ' accumulates that rounding.
            Return _Qp_i_nren_GAS_NATURALE_H
        End Get
        Set(ByVal Value As Single)
            _Qp_i_nren_GAS_NATURALE_H = Value
        End Set
    End Property


    ''' <summary>
    ''' For each source, the nren and ren parts are separate Singles, and their sum is not stored.
    ''' For example, for gas with 850 nren and 150 ren, a caller wanting 1000 must add the two
    ''' reads.
    ''' </summary>
    Public Property Qp_i_ren_GAS_NATURALE_H() As Single
        Get
            Return _Qp_i_ren_GAS_NATURALE_H
        End Get
        Set(ByVal Value As Single)
            _Qp_i_ren_GAS_NATURALE_H = Value
        End Set
    End Property

    Public Property Qp_i_nren_GASOLIO_H() As Single
        Get
            Return _Qp_i_nren_GASOLIO_H
        End Get
        Set(ByVal Value As Single)
            _Qp_i_nren_GASOLIO_H = Value
        End Set
    End Property

    Public Property Qp_i_ren_GASOLIO_H() As Single
        Get
            Return _Qp_i_ren_GASOLIO_H
        End Get
        Set(ByVal Value As Single)
            _Qp_i_ren_GASOLIO_H = Value
        End Set
    End Property
    Public Property Qp_i_nren_GPL_H() As Single
        Get
            Return _Qp_i_nren_GPL_H
        End Get
        Set(ByVal Value As Single)
            _Qp_i_nren_GPL_H = Value
        End Set
    End Property
    Public Property Qp_i_ren_GPL_H() As Single
        Get
            Return _Qp_i_ren_GPL_H
        End Get
        Set(ByVal Value As Single)
            _Qp_i_ren_GPL_H = Value
        End Set
    End Property
    ''' <summary>
    ''' The getter and setter here are split by a blank line, but the pair works like every other
    ''' accessor: return the field, store the value.
    ''' </summary>
    Public Property Qp_i_nren_OLIO_COMBUSTIBILE_H() As Single
        Get
            Return _Qp_i_nren_OLIO_COMBUSTIBILE_H
        End Get

        Set(ByVal Value As Single)
            _Qp_i_nren_OLIO_COMBUSTIBILE_H = Value
        End Set
    End Property

    Public Property Qp_i_ren_OLIO_COMBUSTIBILE_H() As Single
        Get
            Return _Qp_i_ren_OLIO_COMBUSTIBILE_H
        End Get
        Set(ByVal Value As Single)
            _Qp_i_ren_OLIO_COMBUSTIBILE_H = Value
        End Set
    End Property
    Public Property Qp_i_nren_BIOMASSA_SOLIDA_H() As Single
        Get
            Return _Qp_i_nren_BIOMASSA_SOLIDA_H
        End Get
        Set(ByVal Value As Single)
            _Qp_i_nren_BIOMASSA_SOLIDA_H = Value
        End Set
    End Property

    Public Property Qp_i_ren_BIOMASSA_SOLIDA_H() As Single
        Get
            Return _Qp_i_ren_BIOMASSA_SOLIDA_H
        End Get
        Set(ByVal Value As Single)
            _Qp_i_ren_BIOMASSA_SOLIDA_H = Value
        End Set
    End Property

    Public Property Qp_i_nren_TELERISCALDAMENTO_H() As Single
        Get
            Return _Qp_i_nren_TELERISCALDAMENTO_H
        End Get
        Set(ByVal Value As Single)
            _Qp_i_nren_TELERISCALDAMENTO_H = Value
        End Set
    End Property

    Public Property Qp_i_ren_TELERISCALDAMENTO_H() As Single
        Get
            Return _Qp_i_ren_TELERISCALDAMENTO_H
        End Get
        Set(ByVal Value As Single)
            _Qp_i_ren_TELERISCALDAMENTO_H = Value
        End Set
    End Property

    ''' <summary>
    ''' The ENERGIA_ELETTRICA pair follows the same nren/ren layout as the fuel sources. Each part
    ''' is stored independently.
    ''' </summary>
    Public Property Qp_i_nren_ENERGIA_ELETTRICA_H() As Single
        Get
            Return _Qp_i_nren_ENERGIA_ELETTRICA_H
        End Get
        Set(ByVal Value As Single)
            _Qp_i_nren_ENERGIA_ELETTRICA_H = Value
        End Set
    End Property

    Public Property Qp_i_ren_ENERGIA_ELETTRICA_H() As Single
        Get
            Return _Qp_i_ren_ENERGIA_ELETTRICA_H
        End Get
        Set(ByVal Value As Single)
            _Qp_i_ren_ENERGIA_ELETTRICA_H = Value
        End Set
    End Property
    Public Property Qp_i_nren_CARBONE_H() As Single
        Get
            Return _Qp_i_nren_CARBONE_H
        End Get
        Set(ByVal Value As Single)
            _Qp_i_nren_CARBONE_H = Value
        End Set
    End Property
    Public Property Qp_i_ren_CARBONE_H() As Single
        Get
            Return _Qp_i_ren_CARBONE_H
        End Get
        Set(ByVal Value As Single)
            _Qp_i_ren_CARBONE_H = Value
        End Set
    End Property
    Public Property Qp_i_nren_TELERAFFRESCAMENTO_H() As Single
        Get
            Return _Qp_i_nren_TELERAFFRESCAMENTO_H
        End Get
        Set(ByVal Value As Single)
            _Qp_i_nren_TELERAFFRESCAMENTO_H = Value
        End Set
    End Property
    Public Property Qp_i_ren_TELERAFFRESCAMENTO_H() As Single
        Get
            Return _Qp_i_ren_TELERAFFRESCAMENTO_H
        End Get
        Set(ByVal Value As Single)
            _Qp_i_ren_TELERAFFRESCAMENTO_H = Value
        End Set
    End Property
    ''' <summary>
    ''' The BIOMASSA_LIQUIDA_GASSOSA pair is kept separate from the BIOMASSA_SOLIDA pair above. The
    ''' two are never combined in these accessors.
    ''' </summary>
    Public Property Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA_H() As Single
        Get
            Return _Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA_H
        End Get
        Set(ByVal Value As Single)
            _Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA_H = Value
        End Set
    End Property
    Public Property Qp_i_ren_BIOMASSA_LIQUIDA_GASSOSA_H() As Single
        Get
            Return _Qp_i_ren_BIOMASSA_LIQUIDA_GASSOSA_H
        End Get
        Set(ByVal Value As Single)
            _Qp_i_ren_BIOMASSA_LIQUIDA_GASSOSA_H = Value
        End Set
    End Property
    Public Property Qp_i_nren_RIFIUTI_SOLIDI_URBANI_H() As Single
        Get
            Return _Qp_i_nren_RIFIUTI_SOLIDI_URBANI_H
        End Get
        Set(ByVal Value As Single)
            _Qp_i_nren_RIFIUTI_SOLIDI_URBANI_H = Value
        End Set
    End Property
    Public Property Qp_i_ren_RIFIUTI_SOLIDI_URBANI_H() As Single
        Get
            Return _Qp_i_ren_RIFIUTI_SOLIDI_URBANI_H
        End Get
        Set(ByVal Value As Single)
            _Qp_i_ren_RIFIUTI_SOLIDI_URBANI_H = Value
        End Set
    End Property


    '----------------AQ---------------------
    Public Property Qp_i_nren_GAS_NATURALE_W() As Single
        Get
            ' The _W set repeats the _H sources one for one: the same 11 sources, each with an
            ' nren and a ren Single, 22 properties per group. A source added to only one group
            ' would break that symmetry for any code that walks both groups in parallel.
            Return _Qp_i_nren_GAS_NATURALE_W
        End Get
        Set(ByVal Value As Single)
            _Qp_i_nren_GAS_NATURALE_W = Value
        End Set
    End Property


    Public Property Qp_i_ren_GAS_NATURALE_W() As Single
        Get
            Return _Qp_i_ren_GAS_NATURALE_W
        End Get
        Set(ByVal Value As Single)
            _Qp_i_ren_GAS_NATURALE_W = Value
        End Set
    End Property

    Public Property Qp_i_nren_GASOLIO_W() As Single
        Get
            Return _Qp_i_nren_GASOLIO_W
        End Get
        Set(ByVal Value As Single)
            _Qp_i_nren_GASOLIO_W = Value
        End Set
    End Property

    Public Property Qp_i_ren_GASOLIO_W() As Single
        Get
            Return _Qp_i_ren_GASOLIO_W
        End Get
        Set(ByVal Value As Single)
            _Qp_i_ren_GASOLIO_W = Value
        End Set
    End Property
    Public Property Qp_i_nren_GPL_W() As Single
        Get
            Return _Qp_i_nren_GPL_W
        End Get
        Set(ByVal Value As Single)
            _Qp_i_nren_GPL_W = Value
        End Set
    End Property
    Public Property Qp_i_ren_GPL_W() As Single
        Get
            Return _Qp_i_ren_GPL_W
        End Get
        Set(ByVal Value As Single)
            _Qp_i_ren_GPL_W = Value
        End Set
    End Property
    Public Property Qp_i_nren_OLIO_COMBUSTIBILE_W() As Single
        Get
            Return _Qp_i_nren_OLIO_COMBUSTIBILE_W
        End Get

        Set(ByVal Value As Single)
            _Qp_i_nren_OLIO_COMBUSTIBILE_W = Value
        End Set
    End Property

    Public Property Qp_i_ren_OLIO_COMBUSTIBILE_W() As Single
        Get
            Return _Qp_i_ren_OLIO_COMBUSTIBILE_W
        End Get
        Set(ByVal Value As Single)
            _Qp_i_ren_OLIO_COMBUSTIBILE_W = Value
        End Set
    End Property
    Public Property Qp_i_nren_BIOMASSA_SOLIDA_W() As Single
        Get
            Return _Qp_i_nren_BIOMASSA_SOLIDA_W
        End Get
        Set(ByVal Value As Single)
            _Qp_i_nren_BIOMASSA_SOLIDA_W = Value
        End Set
    End Property

    Public Property Qp_i_ren_BIOMASSA_SOLIDA_W() As Single
        Get
            Return _Qp_i_ren_BIOMASSA_SOLIDA_W
        End Get
        Set(ByVal Value As Single)
            _Qp_i_ren_BIOMASSA_SOLIDA_W = Value
        End Set
    End Property

    ''' <summary>
    ''' As in the H group, the W pairs carry no total. Each source's nren and ren values are read
    ''' and combined by the caller.
    ''' </summary>
    Public Property Qp_i_nren_TELERISCALDAMENTO_W() As Single
        Get
            Return _Qp_i_nren_TELERISCALDAMENTO_W
        End Get
        Set(ByVal Value As Single)
            _Qp_i_nren_TELERISCALDAMENTO_W = Value
        End Set
    End Property

    Public Property Qp_i_ren_TELERISCALDAMENTO_W() As Single
        Get
            Return _Qp_i_ren_TELERISCALDAMENTO_W
        End Get
        Set(ByVal Value As Single)
            _Qp_i_ren_TELERISCALDAMENTO_W = Value
        End Set
    End Property

    Public Property Qp_i_nren_ENERGIA_ELETTRICA_W() As Single
        Get
            Return _Qp_i_nren_ENERGIA_ELETTRICA_W
        End Get
        Set(ByVal Value As Single)
            _Qp_i_nren_ENERGIA_ELETTRICA_W = Value
        End Set
    End Property

    Public Property Qp_i_ren_ENERGIA_ELETTRICA_W() As Single
        Get
            Return _Qp_i_ren_ENERGIA_ELETTRICA_W
        End Get
        Set(ByVal Value As Single)
            _Qp_i_ren_ENERGIA_ELETTRICA_W = Value
        End Set
    End Property
    Public Property Qp_i_nren_CARBONE_W() As Single
        Get
            Return _Qp_i_nren_CARBONE_W
        End Get
        Set(ByVal Value As Single)
            _Qp_i_nren_CARBONE_W = Value
        End Set
    End Property
    Public Property Qp_i_ren_CARBONE_W() As Single
        Get
            Return _Qp_i_ren_CARBONE_W
        End Get
        Set(ByVal Value As Single)
            _Qp_i_ren_CARBONE_W = Value
        End Set
    End Property
    Public Property Qp_i_nren_TELERAFFRESCAMENTO_W() As Single
        Get
            Return _Qp_i_nren_TELERAFFRESCAMENTO_W
        End Get
        Set(ByVal Value As Single)
            _Qp_i_nren_TELERAFFRESCAMENTO_W = Value
        End Set
    End Property

    Public Property Qp_i_ren_TELERAFFRESCAMENTO_W() As Single
        Get
            Return _Qp_i_ren_TELERAFFRESCAMENTO_W
        End Get
        Set(ByVal Value As Single)
            _Qp_i_ren_TELERAFFRESCAMENTO_W = Value
        End Set
    End Property
    Public Property Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA_W() As Single
        Get
            Return _Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA_W
        End Get
        Set(ByVal Value As Single)
            _Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA_W = Value
        End Set
    End Property
    Public Property Qp_i_ren_BIOMASSA_LIQUIDA_GASSOSA_W() As Single
        Get
            Return _Qp_i_ren_BIOMASSA_LIQUIDA_GASSOSA_W
        End Get
        Set(ByVal Value As Single)
            _Qp_i_ren_BIOMASSA_LIQUIDA_GASSOSA_W = Value
        End Set
    End Property
    ''' <summary>
    ''' The W group ends with RIFIUTI_SOLIDI_URBANI, matching the last pair of the H group.
    ''' </summary>
    Public Property Qp_i_nren_RIFIUTI_SOLIDI_URBANI_W() As Single
        Get
            Return _Qp_i_nren_RIFIUTI_SOLIDI_URBANI_W
        End Get
        Set(ByVal Value As Single)
            _Qp_i_nren_RIFIUTI_SOLIDI_URBANI_W = Value
        End Set
    End Property
    Public Property Qp_i_ren_RIFIUTI_SOLIDI_URBANI_W() As Single
        Get
            Return _Qp_i_ren_RIFIUTI_SOLIDI_URBANI_W
        End Get
        Set(ByVal Value As Single)
            _Qp_i_ren_RIFIUTI_SOLIDI_URBANI_W = Value
        End Set
    End Property

    'riscaldamento
    Public Property Qdel_i_GAS_NATURALE_H() As Single
        Get
            ' The Qdel_i values hold one figure per source rather than an nren/ren pair. They
            ' cover six sources: GAS_NATURALE, GASOLIO, GPL, OLIO_COMBUSTIBILE, BIOMASSA_SOLIDA
            ' and TELERISCALDAMENTO.
            Return _Qdel_i_GAS_NATURALE_H
        End Get
        Set(ByVal Value As Single)
            _Qdel_i_GAS_NATURALE_H = Value
        End Set
    End Property

    Public Property Qdel_i_GASOLIO_H() As Single
        Get
            Return _Qdel_i_GASOLIO_H
        End Get
        Set(ByVal Value As Single)
            _Qdel_i_GASOLIO_H = Value
        End Set
    End Property
    Public Property Qdel_i_GPL_H() As Single
        Get
            Return _Qdel_i_GPL_H
        End Get
        Set(ByVal Value As Single)
            _Qdel_i_GPL_H = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter and setter are again separated by a blank line, which has no effect on behaviour.
    ''' </summary>
    Public Property Qdel_i_OLIO_COMBUSTIBILE_H() As Single
        Get
            Return _Qdel_i_OLIO_COMBUSTIBILE_H
        End Get

        Set(ByVal Value As Single)
            _Qdel_i_OLIO_COMBUSTIBILE_H = Value
        End Set
    End Property
    Public Property Qdel_i_BIOMASSA_SOLIDA_H() As Single
        Get
            Return _Qdel_i_BIOMASSA_SOLIDA_H
        End Get
        Set(ByVal Value As Single)
            _Qdel_i_BIOMASSA_SOLIDA_H = Value
        End Set
    End Property

    ''' <summary>
    ''' As with every Single property here, a Double larger than Single.MaxValue (about 3.4E38) is
    ''' stored as positive infinity rather than raising an error, because floating-point narrowing
    ''' does not check for overflow.
    ''' </summary>
    Public Property Qdel_i_TELERISCALDAMENTO_H() As Single
        Get
            Return _Qdel_i_TELERISCALDAMENTO_H
        End Get
        Set(ByVal Value As Single)
            _Qdel_i_TELERISCALDAMENTO_H = Value
        End Set
    End Property

#End Region


End Class

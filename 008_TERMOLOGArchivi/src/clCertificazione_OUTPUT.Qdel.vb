' Holds part of a certification output record: Single-valued quantities split by fuel and by the
' trailing service letter (H, W, C, L, V, T, the same letters used with
' clDati.E_SINGOLO_SERVIZIO), plus CO2 figures, factors, lookup dictionaries and linked
' certification objects, each a plain wrapper over a backing field. Read-only properties then
' combine these stored values into report figures: an exported-energy total, a photovoltaic share,
' renewable percentages, a text list of renewable technologies and an index tied to the project's
' degree-days. None of the derived getters caches anything, so each read recomputes from the
' current field values. This means every stored value must be filled in before any derived value
' is read.
#Region " Imports "

Imports System.Xml
Imports System.Xml.Serialization
Imports TERMOLOG.Computi

#End Region

Partial Public Class clCertificazione_OUTPUT
    Implements System.Xml.Serialization.IXmlSerializable, System.ICloneable


#Region " Proprieta "

    ''' <summary>
    ''' Like every Qdel_i_ property in this region, this is a plain Single wrapper with no range
    ''' check. Negative, NaN or infinite values are stored as given and carry straight into any
    ''' total that reads them.
    ''' </summary>
    Public Property Qdel_i_ENERGIA_ELETTRICA_H() As Single
        Get
            Return _Qdel_i_ENERGIA_ELETTRICA_H
        End Get
        Set(ByVal value As Single)
            _Qdel_i_ENERGIA_ELETTRICA_H = value
        End Set
    End Property

    Public Property Qdel_i_CARBONE_H() As Single
        Get
            Return _Qdel_i_CARBONE_H
        End Get
        Set(ByVal value As Single)
            _Qdel_i_CARBONE_H = value
        End Set
    End Property


    Public Property Qdel_i_TELERAFFRESCAMENTO_H() As Single
        Get
            Return _Qdel_i_TELERAFFRESCAMENTO_H
        End Get
        Set(ByVal value As Single)
            _Qdel_i_TELERAFFRESCAMENTO_H = value
        End Set
    End Property


    Public Property Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_H() As Single
        Get
            Return _Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_H
        End Get
        Set(ByVal value As Single)
            _Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_H = value
        End Set
    End Property


    Public Property Qdel_i_RIFIUTI_SOLIDI_URBANI_H() As Single
        Get
            Return _Qdel_i_RIFIUTI_SOLIDI_URBANI_H
        End Get
        Set(ByVal value As Single)
            _Qdel_i_RIFIUTI_SOLIDI_URBANI_H = value
        End Set
    End Property


    ''' <summary>
    ''' The _W series repeats the fuel list of the _H series one for one. EnergiaEsportata_PHV_CG
    ''' reads none of these per-fuel fields.
    ''' </summary>
    Public Property Qdel_i_GAS_NATURALE_W() As Single
        Get
            Return _Qdel_i_GAS_NATURALE_W
        End Get
        Set(ByVal value As Single)
            _Qdel_i_GAS_NATURALE_W = value
        End Set
    End Property

    Public Property Qdel_i_GASOLIO_W() As Single
        Get
            Return _Qdel_i_GASOLIO_W
        End Get
        Set(ByVal value As Single)
            _Qdel_i_GASOLIO_W = value
        End Set
    End Property


    Public Property Qdel_i_GPL_W() As Single
        Get
            Return _Qdel_i_GPL_W
        End Get
        Set(ByVal value As Single)
            _Qdel_i_GPL_W = value
        End Set
    End Property


    Public Property Qdel_i_OLIO_COMBUSTIBILE_W() As Single
        Get
            Return _Qdel_i_OLIO_COMBUSTIBILE_W
        End Get
        Set(ByVal value As Single)
            _Qdel_i_OLIO_COMBUSTIBILE_W = value
        End Set
    End Property

    Public Property Qdel_i_BIOMASSA_SOLIDA_W() As Single
        Get
            Return _Qdel_i_BIOMASSA_SOLIDA_W
        End Get
        Set(ByVal value As Single)
            _Qdel_i_BIOMASSA_SOLIDA_W = value
        End Set
    End Property

    Public Property Qdel_i_TELERISCALDAMENTO_W() As Single
        Get
            Return _Qdel_i_TELERISCALDAMENTO_W
        End Get
        Set(ByVal value As Single)
            _Qdel_i_TELERISCALDAMENTO_W = value
        End Set
    End Property

    Public Property Qdel_i_ENERGIA_ELETTRICA_W() As Single
        Get
            Return _Qdel_i_ENERGIA_ELETTRICA_W
        End Get
        Set(ByVal value As Single)
            _Qdel_i_ENERGIA_ELETTRICA_W = value
        End Set
    End Property


    Public Property Qdel_i_CARBONE_W() As Single
        Get
            Return _Qdel_i_CARBONE_W
        End Get
        Set(ByVal value As Single)
            _Qdel_i_CARBONE_W = value
        End Set
    End Property

    Public Property Qdel_i_TELERAFFRESCAMENTO_W() As Single
        Get
            Return _Qdel_i_TELERAFFRESCAMENTO_W
        End Get
        Set(ByVal value As Single)
            _Qdel_i_TELERAFFRESCAMENTO_W = value
        End Set
    End Property

    Public Property Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_W() As Single
        Get
            Return _Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_W
        End Get
        Set(ByVal value As Single)
            _Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_W = value
        End Set
    End Property


    Public Property Qdel_i_RIFIUTI_SOLIDI_URBANI_W() As Single
        Get
            Return _Qdel_i_RIFIUTI_SOLIDI_URBANI_W
        End Get
        Set(ByVal value As Single)
            _Qdel_i_RIFIUTI_SOLIDI_URBANI_W = value
        End Set
    End Property

    ''' <summary>
    ''' The _C series mirrors the same fuel list again. Setting one series never touches the
    ''' matching field of another series.
    ''' </summary>
    Public Property Qdel_i_GAS_NATURALE_C() As Single
        Get
            Return _Qdel_i_GAS_NATURALE_C
        End Get
        Set(ByVal value As Single)
            _Qdel_i_GAS_NATURALE_C = value
        End Set
    End Property


    Public Property Qdel_i_GASOLIO_C() As Single
        Get
            Return _Qdel_i_GASOLIO_C
        End Get
        Set(ByVal value As Single)
            _Qdel_i_GASOLIO_C = value
        End Set
    End Property


    Public Property Qdel_i_GPL_C() As Single
        Get
            Return _Qdel_i_GPL_C
        End Get
        Set(ByVal value As Single)
            _Qdel_i_GPL_C = value
        End Set
    End Property


    Public Property Qdel_i_OLIO_COMBUSTIBILE_C() As Single
        Get
            Return _Qdel_i_OLIO_COMBUSTIBILE_C
        End Get
        Set(ByVal value As Single)
            _Qdel_i_OLIO_COMBUSTIBILE_C = value
        End Set
    End Property

    Public Property Qdel_i_BIOMASSA_SOLIDA_C() As Single
        Get
            Return _Qdel_i_BIOMASSA_SOLIDA_C
        End Get
        Set(ByVal value As Single)
            _Qdel_i_BIOMASSA_SOLIDA_C = value
        End Set
    End Property

    Public Property Qdel_i_TELERISCALDAMENTO_C() As Single
        Get
            Return _Qdel_i_TELERISCALDAMENTO_C
        End Get
        Set(ByVal value As Single)
            _Qdel_i_TELERISCALDAMENTO_C = value
        End Set
    End Property

    Public Property Qdel_i_ENERGIA_ELETTRICA_C() As Single
        Get
            Return _Qdel_i_ENERGIA_ELETTRICA_C
        End Get
        Set(ByVal value As Single)
            _Qdel_i_ENERGIA_ELETTRICA_C = value
        End Set
    End Property

    Public Property Qdel_i_CARBONE_C() As Single
        Get
            Return _Qdel_i_CARBONE_C
        End Get
        Set(ByVal value As Single)
            _Qdel_i_CARBONE_C = value
        End Set
    End Property

    Public Property Qdel_i_TELERAFFRESCAMENTO_C() As Single
        Get
            Return _Qdel_i_TELERAFFRESCAMENTO_C
        End Get
        Set(ByVal value As Single)
            _Qdel_i_TELERAFFRESCAMENTO_C = value
        End Set
    End Property

    Public Property Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_C() As Single
        Get
            Return _Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_C
        End Get
        Set(ByVal value As Single)
            _Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_C = value
        End Set
    End Property

    Public Property Qdel_i_RIFIUTI_SOLIDI_URBANI_C() As Single
        Get
            Return _Qdel_i_RIFIUTI_SOLIDI_URBANI_C
        End Get
        Set(ByVal value As Single)
            _Qdel_i_RIFIUTI_SOLIDI_URBANI_C = value
        End Set
    End Property

    ''' <summary>
    ''' Electricity is the only fuel here that also has L, V and T fields. The other fuels stop at
    ''' H, W and C.
    ''' </summary>
    Public Property Qdel_i_ENERGIA_ELETTRICA_L() As Single
        Get
            Return _Qdel_i_ENERGIA_ELETTRICA_L
        End Get
        Set(ByVal value As Single)
            _Qdel_i_ENERGIA_ELETTRICA_L = value
        End Set
    End Property

    Public Property Qdel_i_ENERGIA_ELETTRICA_V() As Single
        Get
            Return _Qdel_i_ENERGIA_ELETTRICA_V
        End Get
        Set(ByVal value As Single)
            _Qdel_i_ENERGIA_ELETTRICA_V = value
        End Set
    End Property

    Public Property Qdel_i_ENERGIA_ELETTRICA_T() As Single
        Get
            Return _Qdel_i_ENERGIA_ELETTRICA_T
        End Get
        Set(ByVal value As Single)
            _Qdel_i_ENERGIA_ELETTRICA_T = value
        End Set
    End Property

    ''' <summary>
    ''' Holds single values with no service suffix, unlike the per-service series around them.
    ''' </summary>
    Public Property Qdel_i_POMPA_DI_CALORE() As Single
        Get
            Return _Qdel_i_POMPA_DI_CALORE
        End Get
        Set(ByVal value As Single)
            _Qdel_i_POMPA_DI_CALORE = value
        End Set
    End Property

    Public Property Qdel_i_FREE_COOLING() As Single
        Get
            Return _Qdel_i_FREE_COOLING
        End Get
        Set(ByVal value As Single)
            _Qdel_i_FREE_COOLING = value
        End Set
    End Property

    ''' <summary>
    ''' Qdel_i_SOL has both an unsuffixed field and H and W variants. Nothing in this class adds the
    ''' variants into the unsuffixed value, so each must be set on its own.
    ''' </summary>
    Public Property Qdel_i_SOL() As Single
        Get
            Return _Qdel_i_SOL
        End Get
        Set(ByVal value As Single)
            _Qdel_i_SOL = value
        End Set
    End Property

    Public Property Qdel_i_SOL_H() As Single
        Get
            Return _Qdel_i_SOL_H
        End Get
        Set(ByVal value As Single)
            _Qdel_i_SOL_H = value
        End Set
    End Property

    Public Property Qdel_i_SOL_W() As Single
        Get
            Return _Qdel_i_SOL_W
        End Get
        Set(ByVal value As Single)
            _Qdel_i_SOL_W = value
        End Set
    End Property

    ''' <summary>
    ''' The six suffixed PHV fields (H, W, C, T, V, L) are what PercentualeFotovoltaico adds up as
    ''' the photovoltaic total. The unsuffixed Qdel_i_PHV is not part of that sum.
    ''' </summary>
    Public Property Qdel_i_PHV() As Single
        Get
            Return _Qdel_i_PHV
        End Get
        Set(ByVal value As Single)
            _Qdel_i_PHV = value
        End Set
    End Property

    Public Property Qdel_i_PHV_H() As Single
        Get
            Return _Qdel_i_PHV_H
        End Get
        Set(ByVal value As Single)
            _Qdel_i_PHV_H = value
        End Set
    End Property

    Public Property Qdel_i_PHV_W() As Single
        Get
            Return _Qdel_i_PHV_W
        End Get
        Set(ByVal value As Single)
            _Qdel_i_PHV_W = value
        End Set
    End Property

    Public Property Qdel_i_PHV_C() As Single
        Get
            Return _Qdel_i_PHV_C
        End Get
        Set(ByVal value As Single)
            _Qdel_i_PHV_C = value
        End Set
    End Property

    Public Property Qdel_i_PHV_T() As Single
        Get
            Return _Qdel_i_PHV_T
        End Get
        Set(ByVal value As Single)
            _Qdel_i_PHV_T = value
        End Set
    End Property

    Public Property Qdel_i_PHV_V() As Single
        Get
            Return _Qdel_i_PHV_V
        End Get
        Set(ByVal value As Single)
            _Qdel_i_PHV_V = value
        End Set
    End Property

    Public Property Qdel_i_PHV_L() As Single
        Get
            Return _Qdel_i_PHV_L
        End Get
        Set(ByVal value As Single)
            _Qdel_i_PHV_L = value
        End Set
    End Property

    ''' <summary>
    ''' These six EXP_PHV fields, together with EXP_CG_H and EXP_CG_W, are the eight terms of
    ''' EnergiaEsportata_PHV_CG.
    ''' </summary>
    Public Property Qdel_i_EXP_PHV_H() As Single
        Get
            Return _Qdel_i_EXP_PHV_H
        End Get
        Set(ByVal value As Single)
            _Qdel_i_EXP_PHV_H = value
        End Set
    End Property

    Public Property Qdel_i_EXP_PHV_W() As Single
        Get
            Return _Qdel_i_EXP_PHV_W
        End Get
        Set(ByVal value As Single)
            _Qdel_i_EXP_PHV_W = value
        End Set
    End Property

    Public Property Qdel_i_EXP_PHV_C() As Single
        Get
            Return _Qdel_i_EXP_PHV_C
        End Get
        Set(ByVal value As Single)
            _Qdel_i_EXP_PHV_C = value
        End Set
    End Property

    Public Property Qdel_i_EXP_PHV_T() As Single
        Get
            Return _Qdel_i_EXP_PHV_T
        End Get
        Set(ByVal value As Single)
            _Qdel_i_EXP_PHV_T = value
        End Set
    End Property

    Public Property Qdel_i_EXP_PHV_V() As Single
        Get
            Return _Qdel_i_EXP_PHV_V
        End Get
        Set(ByVal value As Single)
            _Qdel_i_EXP_PHV_V = value
        End Set
    End Property

    Public Property Qdel_i_EXP_PHV_L() As Single
        Get
            Return _Qdel_i_EXP_PHV_L
        End Get
        Set(ByVal value As Single)
            _Qdel_i_EXP_PHV_L = value
        End Set
    End Property

    Public Property Qdel_i_EXP_CG_H() As Single
        Get
            Return _Qdel_i_EXP_CG_H
        End Get
        Set(ByVal value As Single)
            _Qdel_i_EXP_CG_H = value
        End Set
    End Property


    Public Property Qdel_i_EXP_CG_W() As Single
        Get
            Return _Qdel_i_EXP_CG_W
        End Get
        Set(ByVal value As Single)
            _Qdel_i_EXP_CG_W = value
        End Set
    End Property

    ''' <summary>
    ''' Not one of the eight terms summed by EnergiaEsportata_PHV_CG, so changing it leaves that
    ''' total unchanged.
    ''' </summary>
    Public Property Qdel_i_EXP_ENERGIA_ELETTRICA() As Single
        Get
            Return _Qdel_i_EXP_ENERGIA_ELETTRICA
        End Get
        Set(ByVal value As Single)
            _Qdel_i_EXP_ENERGIA_ELETTRICA = value
        End Set
    End Property

    ''' <summary>
    ''' The on-site photovoltaic primary-energy values come in nren/ren pairs, split by EL and SOL
    ''' and only for the H and W services. There are no C, L, V or T counterparts in this group.
    ''' </summary>
    Public Property Qp_i_PHV_OnSite_EL_nren_H() As Single
        Get
            Return _Qp_i_PHV_OnSite_EL_nren_H
        End Get
        Set(ByVal value As Single)
            _Qp_i_PHV_OnSite_EL_nren_H = value
        End Set
    End Property

    Public Property Qp_i_PHV_OnSite_EL_ren_H() As Single
        Get
            Return _Qp_i_PHV_OnSite_EL_ren_H
        End Get
        Set(ByVal value As Single)
            _Qp_i_PHV_OnSite_EL_ren_H = value
        End Set
    End Property

    Public Property Qp_i_PHV_OnSite_EL_nren_W() As Single
        Get
            Return _Qp_i_PHV_OnSite_EL_nren_W
        End Get
        Set(ByVal value As Single)
            _Qp_i_PHV_OnSite_EL_nren_W = value
        End Set
    End Property

    Public Property Qp_i_PHV_OnSite_EL_ren_W() As Single
        Get
            Return _Qp_i_PHV_OnSite_EL_ren_W
        End Get
        Set(ByVal value As Single)
            _Qp_i_PHV_OnSite_EL_ren_W = value
        End Set
    End Property

    Public Property Qp_i_PHV_OnSite_SOL_nren_H() As Single
        Get
            Return _Qp_i_PHV_OnSite_SOL_nren_H
        End Get
        Set(ByVal value As Single)
            _Qp_i_PHV_OnSite_SOL_nren_H = value
        End Set
    End Property

    Public Property Qp_i_PHV_OnSite_SOL_ren_H() As Single
        Get
            Return _Qp_i_PHV_OnSite_SOL_ren_H
        End Get
        Set(ByVal value As Single)
            _Qp_i_PHV_OnSite_SOL_ren_H = value
        End Set
    End Property

    Public Property Qp_i_PHV_OnSite_SOL_nren_W() As Single
        Get
            Return _Qp_i_PHV_OnSite_SOL_nren_W
        End Get
        Set(ByVal value As Single)
            _Qp_i_PHV_OnSite_SOL_nren_W = value
        End Set
    End Property

    Public Property Qp_i_PHV_OnSite_SOL_ren_W() As Single
        Get
            Return _Qp_i_PHV_OnSite_SOL_ren_W
        End Get
        Set(ByVal value As Single)
            _Qp_i_PHV_OnSite_SOL_ren_W = value
        End Set
    End Property

    ''' <summary>
    ''' The _2014 CO2 values are stored separately from the unsuffixed CO2_ series below. No
    ''' property in this class derives one series from the other.
    ''' </summary>
    Public Property CO2_Generatori_H_2014() As Single
        Get
            Return _CO2_Generatori_H_2014
        End Get
        Set(ByVal value As Single)
            _CO2_Generatori_H_2014 = value
        End Set
    End Property

    Public Property CO2_Generatori_W_2014() As Single
        Get
            Return _CO2_Generatori_W_2014
        End Get
        Set(ByVal value As Single)
            _CO2_Generatori_W_2014 = value
        End Set
    End Property

    Public Property CO2_Generatori_C_2014() As Single
        Get
            Return _CO2_Generatori_C_2014
        End Get
        Set(ByVal value As Single)
            _CO2_Generatori_C_2014 = value
        End Set
    End Property

    Public Property CO2_EnergiaElettrica_H_2014() As Single
        Get
            Return _CO2_EnergiaElettrica_H_2014
        End Get
        Set(ByVal value As Single)
            _CO2_EnergiaElettrica_H_2014 = value
        End Set
    End Property

    Public Property CO2_EnergiaElettrica_W_2014() As Single
        Get
            Return _CO2_EnergiaElettrica_W_2014
        End Get
        Set(ByVal value As Single)
            _CO2_EnergiaElettrica_W_2014 = value
        End Set
    End Property

    Public Property CO2_EnergiaElettrica_C_2014() As Single
        Get
            Return _CO2_EnergiaElettrica_C_2014
        End Get
        Set(ByVal value As Single)
            _CO2_EnergiaElettrica_C_2014 = value
        End Set
    End Property

    Public Property CO2_EnergiaElettrica_L_2014() As Single
        Get
            Return _CO2_EnergiaElettrica_L_2014
        End Get
        Set(ByVal value As Single)
            _CO2_EnergiaElettrica_L_2014 = value
        End Set
    End Property

    Public Property CO2_EnergiaElettrica_V_2014() As Single
        Get
            Return _CO2_EnergiaElettrica_V_2014
        End Get
        Set(ByVal value As Single)
            _CO2_EnergiaElettrica_V_2014 = value
        End Set
    End Property

    Public Property CO2_EnergiaElettrica_T_2014() As Single
        Get
            Return _CO2_EnergiaElettrica_T_2014
        End Get
        Set(ByVal value As Single)
            _CO2_EnergiaElettrica_T_2014 = value
        End Set
    End Property

    ''' <summary>
    ''' These CO2 values per service letter stand beside the _nr series that follows. Each is set on
    ''' its own, with no total computed here.
    ''' </summary>
    Public Property CO2_H() As Single
        Get
            Return _CO2_H
        End Get
        Set(ByVal value As Single)
            _CO2_H = value
        End Set
    End Property

    Public Property CO2_W() As Single
        Get
            Return _CO2_W
        End Get
        Set(ByVal value As Single)
            _CO2_W = value
        End Set
    End Property

    Public Property CO2_C() As Single
        Get
            Return _CO2_C
        End Get
        Set(ByVal value As Single)
            _CO2_C = value
        End Set
    End Property

    Public Property CO2_L() As Single
        Get
            Return _CO2_L
        End Get
        Set(ByVal value As Single)
            _CO2_L = value
        End Set
    End Property

    Public Property CO2_V() As Single
        Get
            Return _CO2_V
        End Get
        Set(ByVal value As Single)
            _CO2_V = value
        End Set
    End Property

    Public Property CO2_T() As Single
        Get
            Return _CO2_T
        End Get
        Set(ByVal value As Single)
            _CO2_T = value
        End Set
    End Property

    Public Property CO2_H_nr() As Single
        Get
            Return _CO2_H_nr
        End Get
        Set(ByVal value As Single)
            _CO2_H_nr = value
        End Set
    End Property

    Public Property CO2_W_nr() As Single
        Get
            Return _CO2_W_nr
        End Get
        Set(ByVal value As Single)
            _CO2_W_nr = value
        End Set
    End Property

    Public Property CO2_C_nr() As Single
        Get
            Return _CO2_C_nr
        End Get
        Set(ByVal value As Single)
            _CO2_C_nr = value
        End Set
    End Property

    Public Property CO2_L_nr() As Single
        Get
            Return _CO2_L_nr
        End Get
        Set(ByVal value As Single)
            _CO2_L_nr = value
        End Set
    End Property

    Public Property CO2_V_nr() As Single
        Get
            Return _CO2_V_nr
        End Get
        Set(ByVal value As Single)
            _CO2_V_nr = value
        End Set
    End Property

    Public Property CO2_T_nr() As Single
        Get
            Return _CO2_T_nr
        End Get
        Set(ByVal value As Single)
            _CO2_T_nr = value
        End Set
    End Property

    ''' <summary>
    ''' Stored as a Single like the quantities above, with no check on sign.
    ''' </summary>
    Public Property EttariBosco() As Single
        Get
            Return _EttariBosco
        End Get
        Set(ByVal value As Single)
            _EttariBosco = value
        End Set
    End Property

    ''' <summary>
    ''' The setter accepts Nothing, and the getter then returns Nothing. Callers must check before
    ''' using the object.
    ''' </summary>
    Public Property Certificazione_Legge90() As clCertificazione_Immagini_Legge90
        Get
            Return _Certificazione_Legge90

        End Get
        Set(ByVal Value As clCertificazione_Immagini_Legge90)
            _Certificazione_Legge90 = Value
        End Set
    End Property

    ''' <summary>
    ''' Kept apart from Certificazione_Legge90 with its own type. Setting one never changes the
    ''' other.
    ''' </summary>
    Public Property Certificazione_Legge90_TRENTO() As clCertificazione_Immagini_Legge90_Trento
        Get
            Return _Certificazione_Legge90_TRENTO

        End Get
        Set(ByVal Value As clCertificazione_Immagini_Legge90_Trento)
            _Certificazione_Legge90_TRENTO = Value
        End Set
    End Property

    ''' <summary>
    ''' The three fattore values are Double, while the quantity fields above are Single.
    ''' </summary>
    Public Property fattoreH() As Double
        Get
            Return _fattoreH

        End Get
        Set(ByVal Value As Double)
            _fattoreH = Value
        End Set
    End Property

    Public Property fattoreW() As Double
        Get
            Return _fattoreW

        End Get
        Set(ByVal Value As Double)
            _fattoreW = Value
        End Set
    End Property

    Public Property fattoreC() As Double
        Get
            Return _fattoreC

        End Get
        Set(ByVal Value As Double)
            _fattoreC = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the Dictionary object itself, because Dictionary is a reference type.
    ''' Entries a caller adds or removes change what this property holds. It stays Nothing until
    ''' assigned.
    ''' </summary>
    Public Property Dizio_UI_CT_H() As Dictionary(Of String, String)
        Get
            Return _Dizio_UI_CT_H
        End Get

        Set(ByVal value As Dictionary(Of String, String))
            _Dizio_UI_CT_H = value
        End Set
    End Property

    Public Property Dizio_UI_CT_W() As Dictionary(Of String, String)
        Get
            Return _Dizio_UI_CT_W
        End Get

        Set(ByVal value As Dictionary(Of String, String))
            _Dizio_UI_CT_W = value
        End Set
    End Property

    Public Property Dizio_UI_CT_C() As Dictionary(Of String, String)
        Get
            Return _Dizio_UI_CT_C
        End Get

        Set(ByVal value As Dictionary(Of String, String))
            _Dizio_UI_CT_C = value
        End Set
    End Property

    ''' <summary>
    ''' Builds one text by appending a resource string for each technology in use, in the fixed
    ''' order of the If lines below. That order is the order shown in the result.
    ''' </summary>
    ReadOnly Property TecnologieUsoFontiRinnovabili(ByVal progettoCorrente As clProgetto) As String
        Get
            Dim out As String = ""
            ' Solar thermal for W and for H are tested separately, so when both apply both texts
            ' appear, W first.
            If boolUsoSolareTermico_perW Then out &= My.Resources.impianto_solare_termico_per_AC
            If boolUsoSolareTermico_perH Then out &= My.Resources.impianto_solare_termico_per_ri

            If boolUsoSolareFotovoltaico Then out &= My.Resources.impianto_solare_fotovoltaico
            ' Each boolUsoCategoriaGeneratore call tests one category from
            ' clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.
            If boolUsoCategoriaGeneratore(clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA) Then out &= My.Resources.generatore_a_biomassa
            ' Either heat-pump category, or both, adds the heat-pump text only once, because the
            ' two tests are joined by OrElse in a single If.
            If boolUsoCategoriaGeneratore(clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE) OrElse boolUsoCategoriaGeneratore(clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO) Then out &= My.Resources.pompa_di_calore
            If boolUsoCategoriaGeneratore(clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.COGENERAZIONE) Then out &= My.Resources.cogenerazione

            ' When nothing matched, the result is "-" rather than an empty string.
            If out = "" Then
                out = "-"
            Else
                ' Drops the last two characters of the joined text. For example, if the pieces
                ' were "A, " and "B, ", the text "A, B, " would become "A, B". A final piece
                ' shorter than two characters would cut into the text before it.
                out = out.Substring(0, out.Length - 2)
            End If
            Return out
        End Get
    End Property

    ''' <summary>
    ''' Adds the eight exported-energy fields in Double. Each Single widens exactly, and with no
    ''' filtering, negative stored values lower the total.
    ''' </summary>
    Public ReadOnly Property EnergiaEsportata_PHV_CG() As Double
        Get
            Dim totale As Double = 0
            totale += Qdel_i_EXP_PHV_H
            totale += Qdel_i_EXP_PHV_W
            totale += Qdel_i_EXP_PHV_C
            totale += Qdel_i_EXP_PHV_T
            totale += Qdel_i_EXP_PHV_V
            totale += Qdel_i_EXP_PHV_L
            totale += Qdel_i_EXP_CG_H
            totale += Qdel_i_EXP_CG_W
            Return totale
        End Get
    End Property

    ''' <summary>
    ''' Returns photovoltaic energy as a percentage of photovoltaic plus electric energy across the
    ''' six services.
    ''' </summary>
    Public ReadOnly Property PercentualeFotovoltaico() As Double
        Get
            ' Any error raised later in this getter, such as one from Qdel_i_PerVettore, skips
            ' only the statement that failed. For a failed addition, totaleElettrico keeps its
            ' value from before that line, and the result is computed from the terms that
            ' succeeded.
            On Error Resume Next
            Dim totaleFotovoltaico As Double = Qdel_i_PHV_H + Qdel_i_PHV_W + Qdel_i_PHV_C + Qdel_i_PHV_V + Qdel_i_PHV_T + Qdel_i_PHV_L
            ' A zero or negative photovoltaic total returns 0 at once. This also keeps the
            ' denominator positive unless the electric total is negative. A NaN total fails this
            ' test and goes on to yield NaN.
            If totaleFotovoltaico <= 0 Then
                Return 0
            End If
            Dim totaleElettrico As Double = 0
            ' Electric energy is taken per service from Qdel_i_PerVettore, in the order H, W, C,
            ' T, V, L. The same six services are added in the photovoltaic total above.
            totaleElettrico += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Energia_elettrica, clDati.E_SINGOLO_SERVIZIO.H)
            totaleElettrico += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Energia_elettrica, clDati.E_SINGOLO_SERVIZIO.W)
            totaleElettrico += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Energia_elettrica, clDati.E_SINGOLO_SERVIZIO.C)
            totaleElettrico += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Energia_elettrica, clDati.E_SINGOLO_SERVIZIO.T)
            totaleElettrico += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Energia_elettrica, clDati.E_SINGOLO_SERVIZIO.V)
            totaleElettrico += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Energia_elettrica, clDati.E_SINGOLO_SERVIZIO.L)
            ' Worked example: with photovoltaic 30 and electric 90, the result is 30 / (90 + 30) *
            ' 100 = 25. With electric 0, the result is 100.
            Return totaleFotovoltaico / (totaleElettrico + totaleFotovoltaico) * 100.0
        End Get
    End Property

    ''' <summary>
    ''' Adds only the H and W produced-electricity values. Other services are not included.
    ''' </summary>
    Public ReadOnly Property energiaElettricaProdotta_HW() As Double
        Get
            Return energiaElettricaProdotta_H + energiaElettricaProdotta_W
        End Get
    End Property

    ''' <summary>
    ''' The thermal counterpart of energiaElettricaProdotta_HW, again limited to H and W.
    ''' </summary>
    Public ReadOnly Property energiaTermicaProdotta_HW() As Double
        Get
            Return energiaTermicaProdotta_H + energiaTermicaProdotta_W
        End Get
    End Property

    ''' <summary>
    ''' Divides the H non-renewable primary energy, scaled by 1000, by the product of VLordo_H and
    ''' the current project's GradiGiorno. The progettoCorrente argument and its istanzaComune must
    ''' not be Nothing, or the read fails.
    ''' </summary>
    Public ReadOnly Property Fen(ByVal progettoCorrente As clProgetto) As Double
        Get
            ' Worked example: Qp_H_nren 20000, VLordo_H 500 and GradiGiorno 2000 give 20000 * 1000
            ' / (500 * 2000) = 20. Because 1000.0 makes the numerator Double, a zero denominator
            ' gives infinity or NaN instead of raising.
            Return Qp_H_nren * 1000.0 / (VLordo_H * progettoCorrente.istanzaComune.GradiGiorno)
        End Get
    End Property

    ''' <summary>
    ''' Returns the renewable share of V primary energy as a percentage clamped to the range 0 to
    ''' 100.
    ''' </summary>
    Public ReadOnly Property QrV() As Double
        Get
            ' Worked example: ren 30 and nren 70 give 30 / 100 * 100 = 30. ren -10 and nren 50
            ' give -25, which the next line clamps to 0. ren 10 and nren -10 divide by zero,
            ' giving +infinity, which is clamped to 100.
            Dim percentuale As Double = Qp_V_ren / (Qp_V_ren + Qp_V_nren) * 100.0
            If percentuale < 0 Then percentuale = 0
            If percentuale > 100 Then percentuale = 100
            ' When both values are 0, the ratio 0/0 is NaN. NaN passes both clamps unchanged,
            ' because comparisons with NaN are false, so this check is what turns it into 0.
            If Double.IsNaN(percentuale) Then percentuale = 0
            Return percentuale
        End Get
    End Property

    ''' <summary>
    ''' Uses the same ratio, clamping and NaN handling as QrV, applied to the L primary-energy pair.
    ''' </summary>
    Public ReadOnly Property QrL() As Double
        Get
            Dim percentuale As Double = Qp_L_ren / (Qp_L_ren + Qp_L_nren) * 100.0
            If percentuale < 0 Then percentuale = 0
            If percentuale > 100 Then percentuale = 100
            If Double.IsNaN(percentuale) Then percentuale = 0
            Return percentuale
        End Get
    End Property

    ''' <summary>
    ''' Uses the same steps as QrV and QrL, applied to the T primary-energy pair.
    ''' </summary>
    Public ReadOnly Property QrT() As Double
        Get
            ' The Single literal 100.0F widens to Double in this product. Since 100 is exact in
            ' both types, the result matches the Double form used in QrV.
            Dim percentuale As Double = Qp_T_ren / (Qp_T_ren + Qp_T_nren) * 100.0F
            If percentuale < 0 Then percentuale = 0
            If percentuale > 100 Then percentuale = 100
            If Double.IsNaN(percentuale) Then percentuale = 0
            Return percentuale
        End Get
    End Property

#End Region

#Region "Property Private"

#End Region


End Class

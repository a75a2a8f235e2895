' Holds one certification result as a flat record of values: energy needs per service, primary
' energy figures split into non-renewable and renewable parts, their limit values, envelope
' geometry and heat-balance terms, and flags for which services are present. Most members are
' plain auto-properties that any caller can set. A few read-only properties instead expose private
' fields, so their values can only change from inside the class. InteroEdificio is the one derived
' value, computed on each read from the certification's identity and the global building object.
' The class declares IXmlSerializable and ICloneable, so it takes part in XML serialization and
' copying through those interfaces.
Imports System.Xml.Serialization

Imports TERMOLOG_WS.Servizi

Imports TERMOLOG.Archivi.clAllegato.S_ALL_SPESSORI
Imports TERMOLOG.Archivi.ClGlobal.e_Comune

Partial Public Class clCertificazione_OUTPUT
    Implements IXmlSerializable
    Implements ICloneable



    Public Property GUID_Certificazione As String
    Public Property Nome_Certificazione As String
    ''' <summary>
    ''' True when either check holds: the GUID matches the global building's GUID, or the name is
    ''' exactly the literal below. For example, a certification named "Intero edificio" with any
    ''' other GUID still counts as the whole building. OrElse skips the name check once the GUID
    ''' matches. Nothing is cached, so changing either property or the global building changes the
    ''' result on the next read.
    ''' </summary>
    Public ReadOnly Property InteroEdificio As Boolean
        Get
            Return GUID_Certificazione = ClGlobal.edificio.GUID OrElse
                Nome_Certificazione = "Intero edificio"
        End Get
    End Property

    ''' <summary>
    ''' These mode flags expose private fields with no setter, so callers outside the class can read
    ''' them but never switch them.
    ''' </summary>
    Public ReadOnly Property StoCalcolandoConComuneTORINO_Legge_192 As Boolean
        Get
            Return _StoCalcolandoConComuneTORINO_Legge_192
        End Get
    End Property
    Public ReadOnly Property StoCalcolandoConComuneTRENTO_Legge_192 As Boolean
        Get
            Return _StoCalcolandoConComuneTRENTO_Legge_192
        End Get
    End Property

    Public Property Normativa As Integer

    ''' <summary>
    ''' Private store, published read-only through GUID_SCENARIO.
    ''' </summary>
    Private Property _GUID_SCENARIO As String

    Public ReadOnly Property GUID_SCENARIO As String
        Get
            Return _GUID_SCENARIO
        End Get
    End Property

    ''' <summary>
    ''' StoCalcolando_SCENARIO reads _StoCalcolando_SCENARIO_MIGLIORATO, and StoCalcolando_DIAGNOSI
    ''' reads _StoCalcolando_SCENARIO_TAILORED; those are the fields to set to change what each one
    ''' reports.
    ''' </summary>
    Public ReadOnly Property StoCalcolando_SCENARIO As Boolean
        Get
            Return _StoCalcolando_SCENARIO_MIGLIORATO
        End Get
    End Property
    Public ReadOnly Property StoCalcolando_DIAGNOSI As Boolean
        Get
            Return _StoCalcolando_SCENARIO_TAILORED
        End Get
    End Property

    ''' <summary>
    ''' Private choice of what is being calculated, typed by ClGlobal.E_COSA_CALCOLO.
    ''' </summary>
    Private Property _CosaCalcolo As ClGlobal.E_COSA_CALCOLO

    ''' <summary>
    ''' One presence flag per service letter. The flags are independent of each other, and nothing
    ''' in this class ties them to the matching Q or Ep values.
    ''' </summary>
    Public Property HoImpianto_H As Boolean
    Public Property HoImpianto_W As Boolean
    Public Property HoImpianto_C As Boolean
    Public Property HoImpianto_V As Boolean
    Public Property HoImpianto_L As Boolean
    Public Property HoImpianto_T As Boolean


    ''' <summary>
    ''' Needs per service letter; the cooling need is also kept as a separate QcndZoneRaf value next
    ''' to Qcnd.
    ''' </summary>
    Public Property Qhnd As Double
    Public Property Qcnd As Double
    Public Property QcndZoneRaf As Double
    Public Property Qhw As Double
    Public Property Qvnd As Double
    Public Property Qlnd As Double
    Public Property Qtnd As Double

    Public Property ResidenzialeCENED2 As Boolean

    Public Property QrW_CENED2 As Double
    Public Property Qrgl_CENED2 As Double


    Public Property Qhnd_PRO_RIF As Double     'Solo visualizzazione
    Public Property Qcnd_PRO_RIF As Double     'Solo visualizzazione
    Public Property Ep_invol_H_PRO_EFF As Double
    Public Property Ep_invol_C_PRO_EFF As Double


    ''' <summary>
    ''' Envelope figures per service. H and C carry both CER and PRO limits, while W has only a PRO
    ''' limit. C also has a value used for classification and a PRO limit for cooling alone.
    ''' </summary>
    Public Property Ep_invol_H As Double
    Public Property Ep_invol_H_limite_CER As Double
    Public Property Ep_invol_H_limite_PRO As Double
    Public Property Ep_invol_W As Double
    Public Property Ep_invol_W_limite_PRO As Double
    Public Property Ep_invol_C As Double
    Public Property Ep_invol_C_PerClassificazione As Double
    Public Property Ep_invol_C_limite_CER As Double     'Solo visualizzazione
    Public Property Ep_invol_C_limite_PRO As Double
    Public Property Ep_invol_C_limite_PRO_SoloRaff As Double
    Public Property Ep_invol_V As Double
    Public Property Ep_invol_L As Double
    Public Property Ep_invol_T As Double

    Public Property HprimoT_PRO As Double
    Public Property HprimoT_limite_PRO As Double

    Public Property Yie As Double
    Public Property AreaYie As Double
    Public Property boolYie_TutteNORD As Boolean

    Public Property AreaTelaio As Double
    Public Property AreaVetro As Double
    Public Property AreaOmbreggiatura As Double

    Public Property ASolEst_ASupUtile As Double
    Public Property ASolEst_ASupUtile_limite_PRO As Double

    Public Property DeltaChiusure As Double

    Public Property Q_sol_th As Double
    Public Property Q_sol_ph As Double
    Public Property Q_sol_eo As Double

    Public Property PotIll As Double

    Public Property PotVent As Double

    Public Property Qp_H_nren As Double
    Public Property Qp_H_ren As Double

    Public Property Qp_H_ren_ComuneC2 As Double
    Public Property Qp_W_nren As Double
    Public Property Qp_W_ren As Double

    Public Property Qp_W_ren_ComuneC2 As Double

    Public Property Qp_C_nren As Double
    Public Property Qp_C_ren As Double


    Public Property Qp_L_nren As Double
    Public Property Qp_L_ren As Double
    ''' <summary>
    ''' The T values are Single rather than Double, so they hold about seven significant digits and
    ''' are widened when combined with the Double figures.
    ''' </summary>
    Public Property Qp_T_nren As Single
    Public Property Qp_T_ren As Single

    Public Property Qp_V_nren As Double
    Public Property Qp_V_ren As Double

    Public Property Qp_H_nren_TRENTO As Double      'Solo visualizzazione Vade Mecum COMUNE TRENTO
    Public Property Qp_W_nren_TRENTO As Double      'Solo visualizzazione Vade Mecum COMUNE TRENTO
    Public Property Qp_V_nren_TRENTO As Double      'Solo visualizzazione Vade Mecum COMUNE TRENTO


    Public Property Classificazione As clProgetto.E_CLASSIFICAZIONE
    Public Property SubClassificazione As clProgetto.E_SUBCLASSIFICAZIONE
    Public Property SLordaDisperdente As Double
    Public Property SNetta_H As Double
    Public Property SNetta_C As Double
    ''' <summary>
    ''' Unlike its auto-property neighbours, this property reads and writes the field pppp, so any
    ''' code that touches pppp directly shares the same value.
    ''' </summary>
    Public Property VLordo_H As Double
        Get
            Return pppp
        End Get
        Set(value As Double)
            pppp = value
        End Set
    End Property

    Public Property VLordo_C As Double
    Public Property VNetto As Double
    Public Property sommaAreaDisperdente_perCM As Double
    Public Property CM_kJ As Double


    Public Property Qh_tr As Double
    Public Property Qh_tr_Serramenti As Double
    Public Property Qh_tr_Opache As Double
    Public Property Qh_ve As Double
    Public Property Qsol_i_H As Double
    Public Property Qsol_e_H As Double
    Public Property Qi_H As Double

    Public Property Qc_tr As Double
    Public Property Qc_ve As Double


    Public Property Qsol_i_C As Double
    Public Property Qsol_e_C As Double
    Public Property Qi_C As Double

    ''' <summary>
    ''' For each service, the non-renewable and renewable primary energy sit alongside a CER
    ''' non-renewable limit and PRO non-renewable and renewable limits.
    ''' </summary>
    Public Property Ep_H_nren As Double
    Public Property Ep_H_ren As Double
    Public Property Ep_H_Limite_nren_CER As Double
    Public Property Ep_H_Limite_nren_PRO As Double
    Public Property Ep_H_Limite_ren_PRO As Double


    Public Property Ep_W_nren As Double
    Public Property Ep_W_ren As Double
    Public Property Ep_W_Limite_nren_CER As Double
    Public Property Ep_W_Limite_nren_PRO As Double
    Public Property Ep_W_Limite_ren_PRO As Double

    Public Property Ep_C_nren As Double
    Public Property Ep_C_ren As Double
    Public Property Ep_C_Limite_nren_CER As Double
    Public Property Ep_C_Limite_nren_PRO As Double
    Public Property Ep_C_Limite_ren_PRO As Double


    Public Property Ep_L_nren As Double
    Public Property Ep_L_ren As Double
    Public Property Ep_L_Limite_nren_CER As Double
    Public Property Ep_L_Limite_nren_PRO As Double
    Public Property Ep_L_Limite_ren_PRO As Double

    ''' <summary>
    ''' Like the other T values, these are Single rather than Double.
    ''' </summary>
    Public Property Ep_T_nren As Single
    Public Property Ep_T_ren As Single
    Public Property Ep_T_limite_nren_CER As Single      'Solo visualizzazione
    Public Property Ep_T_Limite_nren_PRO As Single
    Public Property Ep_T_Limite_ren_PRO As Single

    ''' <summary>
    ''' V keeps only a CER non-renewable limit, with no PRO limits.
    ''' </summary>
    Public Property Ep_V_nren As Double
    Public Property Ep_V_ren As Double
    Public Property Ep_V_Limite_nren_CER As Double
End Class

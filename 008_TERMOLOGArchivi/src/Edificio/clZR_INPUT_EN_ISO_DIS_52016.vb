Imports RensaTra.Serializzatore

Namespace Edificio

    ''' <summary>
    ''' Classe che contiene i parametri 
    ''' 1) della UNI EN ISO 52016-1:2018
    '''     https://www.certifico.com/attualita/fdm-formazione-online/norme/item/566-pdf-nuova-uni-10349-2-calcolo-dei-fabbisogni-energetici-reali
    ''' 2) della UNI TS 11300-1:2019
    '''     https://www.certifico.com/attualita/fdm-formazione-online/norme/item/813-pdf-nuova-uni-ts-11300-1-calcolo-dei-fabbisogni-di-energia-termica
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable()>
    Public Class clZR_INPUT_EN_ISO_DIS_52016
        Implements ICloneable

        ''' <summary>
        ''' Selects which ventilation value applies: FreeFloatingVent_m3 (default 150 m3/h) or
        ''' FreeFloatingVent_vol (0.5 air changes/h).
        ''' </summary>
        Public Enum UM_VENT As Integer
            MetriCubi
            Volumi
        End Enum

        ''' <summary>
        ''' Selects which gain value applies: FreeFloatingIGains_w (default 400 W) or
        ''' FreeFloatingIGains_wm2 (6 W/m2).
        ''' </summary>
        Public Enum UM_GAINS As Integer
            Watt
            WattMq
        End Enum

        ''' <summary>
        ''' Default parameters for the hourly calculation of an unheated zone, plus the
        ''' free-floating values taken from UNI TS 11300-1.
        ''' </summary>
        Property boolDatiTailored As Boolean = False

        'EN ISO 52016-1:2018
        Property k_int As Double = 10000 'Internal areal heat capacity
        Property Fiset_min As Double = 40 'Minimum temperature of the internal surface for heating
        Property Fiset_max As Double = 75 'Maximum temperature of the internal surface for cooling
        Property f_int_c As Double = 0.4 'Convective part of the internal heat gains
        Property f_sol_c As Double = 0.1 'Convective part of the solar energy transmitted through windows
        Property f_H_c As Double = 0.4 'Convective part of the heating
        Property f_C_c As Double = 0.4 'Convective part of the cooling
        'UNI TS 11300-1:2019
        Property FreeFloatingVent_m3 As Double = 150 'Ventilation rate when the free floating functioning is active (m3/h)
        Property FreeFloatingVent_vol As Double = 0.5 'Ventilation rate when the free floating functioning is active (Airchange/h)

        Property UMVent As UM_VENT = UM_VENT.MetriCubi

        'Gains coming from the Lighting system and other equipments 
        Property FreeFloatingIGains_w As Double = 400 'when the free floating functioning is active (eg. W) 
        Property FreeFloatingIGains_wm2 As Double = 6 'when the free floating functioning is active (eg. W/m2)
        Property UMIGains As UM_GAINS = UM_GAINS.Watt

        'Moisture release due to internal moisture sources in normal representative mean weather conditions
        Property FreeFloatingMoisture As Double = 0.3 '(Ambient winter: 0.81 Summer: 0.33) [kg/s] 

        Property CalcoloAutomatico As Boolean = True

        Public Function Clone() As Object Implements ICloneable.Clone

            ' The copy is made through Serializzatore instead of member by member.
            Return Serializzatore.Clone(Me, GetType(clZR_INPUT_EN_ISO_DIS_52016))

        End Function

    End Class

End Namespace

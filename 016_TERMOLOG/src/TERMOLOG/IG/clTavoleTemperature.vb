Namespace TERMOLOG.IG
    ''' <summary>
    ''' The colourings of the structures in the drawing (the building's My_Settings_ColoriStrutture), in the order the
    ''' IG's drawing tests them.
    ''' </summary>
    Public Class clTavoleTemperature
        Public Enum E_COLORAREA
            COLORARE_DEFAULT = 0
            COLORARE_LINK_ABACO = 1
            COLORARE_PER_NOME = 2
            COLORARE_PER_TECNO = 3
            COLORARE_PER_ESCLUSI_SOLE = 4
            COLORARE_PER_SCHERMO = 5
            COLORARE_STRUTTURE_JOLLY = 6
            COLORARE_STRUTTURE_U_SCALA = 7
            COLORARE_STRUTTURE_U_SCALA_INV = 8
            COLORARE_STRUTTURE_YIE_SCALA = 9
            COLORARE_STRUTTURE_ASP_DIN = 10
            COLORARE_STRUTTURE_FSOL_EST = 11
            COLORARE_PER_PONTI_TERMICI = 12
        End Enum
    End Class
End Namespace

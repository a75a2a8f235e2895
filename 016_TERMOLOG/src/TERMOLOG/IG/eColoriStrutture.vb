Namespace TERMOLOG.IG
    ''' <summary>The structures' colouring a new building starts with (My_Settings_ColoriStrutture).</summary>
    Public Enum eColoriStrutture
        Default_ = clTavoleTemperature.E_COLORAREA.COLORARE_DEFAULT
    End Enum
End Namespace

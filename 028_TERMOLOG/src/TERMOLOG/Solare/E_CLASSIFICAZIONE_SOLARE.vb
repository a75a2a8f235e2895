' Codes of the other building classifications that the solar forms' classification combos list (the thermal form: not
' defined, E.9-E.12, other; the photovoltaic form's categories A ... X and "alla 13") and that 008's
' clProgetto.E_CLASSIFICAZIONE does not hold (no enum in the repo holds them). Numbered clear of
' clProgetto.E_CLASSIFICAZIONE's values, so clDati.CLASSIFICAZIONE_Da_Enum_a_String gives no text for them, as it does
' for any code it does not know; the combos are filled and not read back.
Namespace TERMOLOG.Solare
    Public Enum E_CLASSIFICAZIONE_SOLARE
        ND = 100
        E_9 = 101
        E_10 = 102
        E_11 = 103
        E_12 = 104
        ALTRO = 105
        A = 110
        B = 111
        C = 112
        D = 113
        E = 114
        F = 115
        M = 116
        R = 117
        T = 118
        S = 119
        U = 120
        V = 121
        X = 122
        ALLA_13 = 123
    End Enum
End Namespace

' Numeric codes for the EN_ISO_DIS_52016 types; values are set explicitly, and in E_SUBTYPE NA is
' 4 and ZTU is 5, against declaration order.
Namespace EN_ISO_DIS_52016

    Public Enum E_CLASS
        I = 0
        E = 1
        M = 2
        D = 3
        F = 4
        V1 = 5
        V2 = 6
        IE = 7
    End Enum

    Public Enum E_ORIENTATION
        S = 0
        N = 1
        E = 2
        W = 3
        H = 4
    End Enum

    Public Enum E_SUBTYPE
        OP = 0
        W = 1
        GR = 2
        AD = 3
        ZTU = 5
        NA = 4
    End Enum

    Public Enum E_TILT
        H = 0
        V = 1
    End Enum

End Namespace

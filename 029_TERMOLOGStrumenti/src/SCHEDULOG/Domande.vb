Namespace SCHEDULOG
    ''' <summary>
    ''' The questions of the safety-plan wizard (see clDomande.DomandePerIntervento); ZZ is asked first for every work.
    ''' </summary>
    Public Enum Domande
        A
        B
        C
        D
        E
        F
        G
        H
        I
        L
        M
        N
        O
        P
        Q
        R
        S
        T
        U
        V
        Y
        Z
        ZZ
        AA
        AB
        AC
        AD
        AE
        AF
        AG
        AH
        AI
    End Enum
End Namespace

Namespace TERMOLOG.IG
    ''' <summary>The last insertion mode the IG remembers for "repeat last insertion": none yet is the mode's starting value.</summary>
    Public Enum E_MODO_DI_INSERIMENTO
        SYS_NONDEFINITO = 0
    End Enum
End Namespace

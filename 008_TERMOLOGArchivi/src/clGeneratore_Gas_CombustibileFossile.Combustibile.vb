Partial Public Class clGeneratore_Gas_CombustibileFossile

    ''' <summary> Fuels as the archive generator names them (Elementi.Generatore.Combustibile). </summary>
    Public Enum E_COMBUSTIBILE_GN_TXT
        METANO = Elementi.Generatore.E_COMBUSTIBILE_GEN.METANO
    End Enum

End Class

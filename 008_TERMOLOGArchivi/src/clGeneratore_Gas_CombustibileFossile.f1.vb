Partial Public Class clGeneratore_Gas_CombustibileFossile

    ''' <summary> Indices of cmbUbicazioneGeneratore: heated room, unheated closed room, open to the outside. </summary>
    Public Enum E_UBICAZIONE_GENERATORE
        INTERNO = 0
        CENTRALE_TECNOLOGICA = 1
        ESTERNO = 2
    End Enum

    ''' <summary> Fuels as the archive generator names them (Elementi.Generatore.Combustibile). </summary>
    Public Enum E_COMBUSTIBILE_GN_TXT
        METANO = Elementi.Generatore.E_COMBUSTIBILE_GEN.METANO
    End Enum

End Class

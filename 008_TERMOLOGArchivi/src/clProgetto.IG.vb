Partial Public Class clProgetto
    ''' <summary>Where a window or door goes on its wall when it is placed (the building's default_finestra_PuntoInserimento).</summary>
    Public Enum PUNTO_INSERIMENTO_OGGETTI
        A_INIZIO_PARETE = 0
        A_CENTRO_PARETE = 1
        AL_MOUSE_FINO_A_CONFINI = 2
    End Enum
End Class

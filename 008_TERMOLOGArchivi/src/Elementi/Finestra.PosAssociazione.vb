Namespace Elementi
    ' Posizione of an association (E_ASSOCIAZIONE.Posizione) as the report wizard's windows name it:
    ' the window page stores 0 for the wall under the window and 1 for the roller-shutter box, the wizard names them
    ' SUPERIORE and INFERIORE (the window's side of the structure); CENTRALE is the bridge along the whole perimeter.
    Partial Public Class Finestra
        Public Enum E_POS_ASSOCIAZIONE
            SUPERIORE = 0
            INFERIORE = 1
            CENTRALE = 2
        End Enum
    End Class
End Namespace

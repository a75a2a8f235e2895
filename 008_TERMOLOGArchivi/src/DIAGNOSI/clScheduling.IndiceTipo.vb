Namespace DIAGNOSI
    Partial Public Class clScheduling
        ''' <summary>
        ''' The place of each calculation in ListaCalcolo, in the order New adds them.
        ''' </summary>
        Public Enum E_INDICE_TIPO
            H = 0
            C = 1
            IG = 2
            V = 3
            U = 4
            TI = 5
        End Enum
    End Class
End Namespace

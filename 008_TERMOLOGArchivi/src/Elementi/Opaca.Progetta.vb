Namespace Elementi
    Partial Public Class Opaca
        ''' <summary>
        ''' Codes of Materiale.Tipo that the layer grid of the structure panel (021's
        ''' ctrOpaca_Stratigrafia) tells apart: surface films, glass panes and gas gaps of a glazing
        ''' (as Materiale.E_TIPO_P).
        ''' </summary>
        Public Enum tipomateriale
            Adduttanza = 0
            LastraVetro = 101
            Intercapedine = 102
        End Enum
    End Class
End Namespace

Namespace Global.TermologLibrary.prodotto

    ''' <summary>
    ''' Conductive products. TIPO_MATERIALE names the Materiale.Tipo codes that the periodic
    ''' (time-shift) calculation treats apart from a homogeneous layer.
    ''' </summary>
    Public Class conduttivo
        Public Enum TIPO_MATERIALE
            ''' <summary>Surface film (Tipo 0): its Lambda is the surface coefficient.</summary>
            TERMINALE = 0
            ''' <summary>Purely resistive layer, with no heat capacity.</summary>
            TERMICO = 3
        End Enum
    End Class

End Namespace

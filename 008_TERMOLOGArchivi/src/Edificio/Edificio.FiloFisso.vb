Namespace Edificio
    Partial Public Class Edificio
        ''' <summary>
        ''' The face of the walls the building's fixed line (FiloFisso) follows, by the values FiloFisso takes
        ''' (Struttura.E_TIPO_ALLINEAMENTO's FILO_ESTERNO, FILO_INTERNO and FILO_MEZZERIA).
        ''' </summary>
        Public Enum ETipoFiloFisso
            faccia_esterna = ElementiGrafici.Struttura.E_TIPO_ALLINEAMENTO.FILO_ESTERNO
            faccia_interna = ElementiGrafici.Struttura.E_TIPO_ALLINEAMENTO.FILO_INTERNO
            centro = ElementiGrafici.Struttura.E_TIPO_ALLINEAMENTO.FILO_MEZZERIA
        End Enum
    End Class
End Namespace

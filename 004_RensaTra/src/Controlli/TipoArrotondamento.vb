Namespace Controlli

    ''' <summary>
    ''' Tipo di arrotondamento degli input numerici.
    ''' </summary>
    Public Enum TipoArrotondamento
        Automatico
        Difetto
        Eccesso
        Euro
        Matematico
        FORMATO_AZIENDA
    End Enum

End Namespace

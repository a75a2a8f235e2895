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
    End Enum

End Namespace

Namespace PontiTermici

    ''' <summary>Materiale.Tipo codes that the bridge drawings treat apart.</summary>
    Public Enum TipiStratigrafia
        isolante = 205
    End Enum

End Namespace

Namespace Elementi
    Partial Public Class Opaca
        ''' <summary>
        ''' What a structure towards the ground is (indexACvsTerreno): the index of the ground-boundary combo
        ''' (0 floor on ground, 1 wall on ground, 2 floor on a ventilated crawl space).
        ''' </summary>
        Public Enum E_TIPOLOGIA_VSTERRENO
            Vespaio = 2
        End Enum
    End Class
End Namespace

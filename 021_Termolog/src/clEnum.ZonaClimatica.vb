''' <summary>
''' Climate zones as the town's ZonaClimatica_INDICE numbers them (0 = A ... 5 = F, as Comune.DaIndexAZona reads it),
''' named by the dispersions import from Excel (written from that caller).
''' </summary>
Partial Public Class clEnum

    Public Enum ENZonaClimatica
        ZonaA = 0
        ZonaB = 1
        ZonaC = 2
        ZonaD = 3
        ZonaE = 4
        ZonaF = 5
    End Enum

End Class

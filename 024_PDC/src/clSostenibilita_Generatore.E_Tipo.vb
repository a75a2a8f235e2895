Partial Public Class clSostenibilita_Generatore
    ''' <summary>
    ''' The kinds of generator that Tipo holds, numbered as the sustainability part numbers its generators where it says
    ''' (0 and 1 gas boilers, 3 heat pump, 5 ground-source).
    ''' </summary>
    Public Enum E_Tipo
        Caldaia_Tradievlarix = 0
        Caldaia_Tradievlarix_ConPilotino = 1
        Caldaia_Condensazione = 2
        PDC_Aria = 3
        Caldaia_Istantanea = 4
        PDC_Geotermia = 5
        PDC_Acqua = 6
        PDC_Idrotermico = 7
    End Enum
End Class

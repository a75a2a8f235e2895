Partial Public Class Programma
    ''' <summary>How a layer's material behaves in the condensation tables.</summary>
    Public Enum eTipoMateriale
        isotropo = 0
    End Enum
    Public Class clGeneratore
        ''' <summary>
        ''' The new generator of an improvement scenario, in the order of frmScenario's choices.
        ''' </summary>
        Public Enum E_SCELTA_TIPO_GENERATORE
            Caldaia
            PdC
            PdC_Geotermica
            TeleriscaldamentoZonale
            CaldaiaABiomasse
        End Enum
    End Class
End Class

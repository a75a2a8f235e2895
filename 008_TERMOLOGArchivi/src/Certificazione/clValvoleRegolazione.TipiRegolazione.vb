Namespace Certificazione

    ' The codes of cmbTipoRegolazione and cmbCaratteristicheRegolazione as the reports name
    ' them (the same numbers the superbonus report and the valves' combo boxes use).
    Partial Public Class clValvoleRegolazione

        ''' <summary>Values of cmbTipoRegolazione.</summary>
        Public Enum E_TIPO_REGOLAZIONEs
            PerZona = 1
            PerSingoloAmbiente = 2
        End Enum

        ''' <summary>Values of cmbCaratteristicheRegolazione.</summary>
        Public Enum E_TIPO_SISTEMA_REGOLAZIONEs
            On_Off = 0
            PI_o_PID = 1
            P_05 = 2
            P_1 = 3
            P_2 = 4
        End Enum

    End Class

End Namespace

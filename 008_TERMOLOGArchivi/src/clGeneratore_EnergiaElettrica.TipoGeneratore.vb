''' <summary>The kinds cmbTipoGeneratore holds (0 Joule heater, 1 electric storage boiler), by name as the plant wizard sets them.</summary>
Partial Public Class clGeneratore_EnergiaElettrica
    Public Enum E_TIPO_GENERATORE
        RISCALDAMENTO = 0
        BOLLITORE = 1
    End Enum
End Class

' Written from the callers (021's ctrGEN_Combustione): the simplified-method generator type whose burner
' combo index is stored as is (cmbTipoGeneratore 0, see ctrGEN_Combustione's load), and the yes/no of the F5 factor
' (index 0 = single-stage flame, as Elementi.Generatore stores cmbF5 for MONOSTADIO).
Partial Public Class clGeneratore_Gas_CombustibileFossile
    Public Enum E_tipo_generatore
        Standard = 0
    End Enum

    Public Enum E_CENED_F5_BERUCIATORE_DIF_RIC
        Si = 0
        No = 1
    End Enum
End Class

' Serializable holder of five Double values, I_sol_N, I_sol_S, I_sol_E, I_sol_W and I_sol_H, with
' no logic.
Namespace EN_ISO_DIS_52016

    <Serializable()>
    Public Class clEN_ISO_DIS_52016_AnnualiClimate
        Public Property I_sol_N As Double
        Public Property I_sol_S As Double
        Public Property I_sol_E As Double
        Public Property I_sol_W As Double
        Public Property I_sol_H As Double

    End Class
End Namespace

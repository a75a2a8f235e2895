''' <summary>
''' Plain container of Double results with no logic: Ep values for the suffixes H, W, C, V, L and T,
''' each paired with a CER limit, plus Yie, ASolEst_ASupUtile, Sdisperdente and SV. It lacks the
''' Serializable attribute that its sibling classes carry.
''' </summary>
Public Class risultati
    Property Ep_H_nren As Double
    Property Ep_W_nren As Double
    Property Ep_C_nren As Double
    Property Ep_V_nren As Double
    Property Ep_L_nren As Double
    Property Ep_T_nren As Double

    Property Ep_H_Limite_nren_CER As Double

    Property Ep_W_Limite_nren_CER As Double
    Property Ep_C_Limite_nren_CER As Double
    Property Ep_V_Limite_nren_CER As Double
    Property Ep_L_Limite_nren_CER As Double
    Property Ep_T_limite_nren_CER As Double
    Property Ep_invol_H As Double
    Property Ep_invol_H_limite_CER As Double
    Property Yie As Double
    Property ASolEst_ASupUtile As Double
    Property Sdisperdente As Double
    Property SV As Double
End Class

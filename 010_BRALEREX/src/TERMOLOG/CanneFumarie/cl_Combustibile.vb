' A plain data holder with no methods or validation: one String named nome and nineteen public
' Double fields that any code can read or overwrite directly.
Namespace TERMOLOG.CanneFumarie
Public Class cl_Combustibile
   ''' <summary>
   ''' A new instance starts with nome as Nothing and every Double at 0, so callers must fill the
   ''' fields themselves before use.
   ''' </summary>
   Public nome As String
   Public Hu As Double
   Public Vatr_min As Double
   Public VL_min As Double
   Public VH2O As Double
   Public sCO2_max As Double
   Public sSO2_max As Double
   Public fm1 As Double
   Public fm2 As Double
   Public fR_nocond As Double
   Public fR_cond As Double
   Public fR1 As Double
   Public fR2 As Double
   Public fc0 As Double
   Public fc1 As Double
   Public fc2 As Double
   Public fc3 As Double
   Public fw As Double
   Public fs1 As Double
   Public fs2 As Double
End Class
End Namespace

Namespace Elementi
    ' The municipality's flags for the tax-deduction reports (columns Montano and
    ' Infrazione of the Comune table) and its summer design temperature of the 1994 data (column TMax).
    Partial Public Class Comune
        Public Property Montano As Boolean
        Public Property SoggettoAdInfrazione As Boolean
        Public Property TMax_Estiva_1994 As Double
    End Class
End Namespace

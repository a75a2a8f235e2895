' Stand-in for Syncfusion.Windows.Forms.Grid.GridCurrencyEditInfo: how a currency cell writes its number.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridCurrencyEditInfo
        Public Property CurrencyDecimalSeparator As String = System.Globalization.NumberFormatInfo.CurrentInfo.CurrencyDecimalSeparator
        Public Property CurrencyDecimalDigits As Integer = 2
        Public Property CurrencyGroupSeparator As String = System.Globalization.NumberFormatInfo.CurrentInfo.CurrencyGroupSeparator
    End Class
End Namespace

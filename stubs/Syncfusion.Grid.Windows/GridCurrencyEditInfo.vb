' Stand-in for Syncfusion.Windows.Forms.Grid.GridCurrencyEditInfo: how a currency cell writes its number.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridCurrencyEditInfo
        Public Property CurrencyDecimalSeparator As String = System.Globalization.NumberFormatInfo.CurrentInfo.CurrencyDecimalSeparator
    End Class
End Namespace

' Stands in for Syncfusion.Windows.Forms.Chart.ChartFontInfo: the font of a point's text, kept as settable parts.
Namespace Syncfusion.Windows.Forms.Chart
    Public Class ChartFontInfo
        Public Property Facename As String = "Tahoma"
        Public Property Size As Single = 8
        Public Property Bold As Boolean
        Public Property Italic As Boolean

        Friend Function GetFont() As Font
            Return New Font(Facename, Size, If(Bold, FontStyle.Bold, FontStyle.Regular) Or If(Italic, FontStyle.Italic, FontStyle.Regular))
        End Function
    End Class
End Namespace

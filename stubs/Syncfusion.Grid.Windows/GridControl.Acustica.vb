' Stand-in for Syncfusion's GridControl (continued): the Office 2007 scroll-bar look and proportional column sizing, kept as set (the grid draws its own scroll bars and widths).
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridControl
        Public Property Office2007ScrollBars As Boolean
        Public Property Office2007ScrollBarsColorScheme As Syncfusion.Windows.Forms.Office2007ColorScheme
        Public Property AllowProportionalColumnSizing As Boolean
    End Class
End Namespace

' Stand-in for the GroupBar's theme style of Syncfusion.Windows.Forms.Tools: the colour the bar is painted with.
Namespace Syncfusion.Windows.Forms.Tools
    Public Class GroupBarStyleInfo
        Public Property BackColor As System.Drawing.Color
    End Class
End Namespace

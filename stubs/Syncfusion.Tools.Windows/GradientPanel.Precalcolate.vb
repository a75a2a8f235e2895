' Stand-in for Syncfusion.Windows.Forms.Tools.GradientPanel (continued): BorderSingle, the style of the single-line
' border, kept as set.
Namespace Syncfusion.Windows.Forms.Tools
    Partial Public Class GradientPanel
        Public Property BorderSingle As System.Windows.Forms.ButtonBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
    End Class
End Namespace

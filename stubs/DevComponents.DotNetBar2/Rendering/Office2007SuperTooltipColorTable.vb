' Stand-in for DevComponents.DotNetBar.Rendering.Office2007SuperTooltipColorTable: the colours of a super tooltip.
Namespace DevComponents.DotNetBar.Rendering
    Public Class Office2007SuperTooltipColorTable
        Public Property BackgroundColors As New LinearGradientColorTable()
        Public Property TextColor As System.Drawing.Color
    End Class
End Namespace

' Stand-in for DevComponents.DotNetBar.SuperTooltipInfo: the texts and colours of one super tooltip.
Namespace DevComponents.DotNetBar
    Public Class SuperTooltipInfo
    End Class
End Namespace

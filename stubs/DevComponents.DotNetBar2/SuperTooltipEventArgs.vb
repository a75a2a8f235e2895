' Stand-in for DevComponents.DotNetBar.SuperTooltipEventArgs: the tooltip about to show, which the handler may cancel.
Namespace DevComponents.DotNetBar
    Public Class SuperTooltipEventArgs
        Inherits EventArgs

        Public Property Cancel As Boolean
        Public Property Source As Object
        Public Property TooltipInfo As SuperTooltipInfo
        Public Property Location As System.Drawing.Point
    End Class
End Namespace

' Stand-in for DevComponents.DotNetBar.RibbonControl (continued): RecalcLayout, which lays the ribbon out again.
Namespace DevComponents.DotNetBar
    Partial Public Class RibbonControl
        Public Sub RecalcLayout()
            PerformLayout()
        End Sub
    End Class
End Namespace

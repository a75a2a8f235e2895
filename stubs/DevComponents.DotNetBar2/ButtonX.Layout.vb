' Stand-in for DevComponents.DotNetBar.ButtonX (continued): RecalcLayout, which lays the button out again after its text or image changes.
Namespace DevComponents.DotNetBar
    Partial Public Class ButtonX
        Public Sub RecalcLayout()
            PerformLayout()
            Invalidate()
        End Sub
    End Class
End Namespace

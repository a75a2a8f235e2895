' Stand-in for DevComponents.DotNetBar.StyleManager: the component holding the look of the suite's controls.
Namespace DevComponents.DotNetBar
    Public Class StyleManager
        Inherits System.ComponentModel.Component

        Public Sub New()
        End Sub

        Public Sub New(container As System.ComponentModel.IContainer)
            container.Add(Me)
        End Sub
    End Class
End Namespace

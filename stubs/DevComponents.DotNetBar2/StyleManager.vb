' Stand-in for DevComponents.DotNetBar.StyleManager: a component keeping the style and colours chosen for the application's controls.
Namespace DevComponents.DotNetBar
    Public Class StyleManager
        Inherits System.ComponentModel.Component

        Public Property ManagerStyle As eStyle
        Public Property ManagerColorTint As System.Drawing.Color
        Public Property MetroColorParameters As Metro.ColorTables.MetroColorGeneratorParameters

        Public Sub New()
        End Sub

        Public Sub New(container As System.ComponentModel.IContainer)
            container?.Add(Me)
        End Sub
    End Class
End Namespace

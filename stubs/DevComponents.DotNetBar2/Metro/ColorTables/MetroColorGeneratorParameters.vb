' Stand-in for DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters: the two colours a Metro colour scheme is made from.
Namespace DevComponents.DotNetBar.Metro.ColorTables
    Public Class MetroColorGeneratorParameters
        Public ReadOnly Property CanvasColor As System.Drawing.Color
        Public ReadOnly Property BaseColor As System.Drawing.Color

        Public Sub New(canvasColor As System.Drawing.Color, baseColor As System.Drawing.Color)
            Me.CanvasColor = canvasColor
            Me.BaseColor = baseColor
        End Sub
    End Class
End Namespace

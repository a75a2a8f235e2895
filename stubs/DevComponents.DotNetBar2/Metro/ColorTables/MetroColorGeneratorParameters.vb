' Stand-in for DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters: the two colours a Metro colour scheme is made from.
Namespace DevComponents.DotNetBar.Metro.ColorTables
    Public Structure MetroColorGeneratorParameters
        Public Property CanvasColor As System.Drawing.Color
        Public Property BaseColor As System.Drawing.Color

        Public Sub New(canvasColor As System.Drawing.Color, baseColor As System.Drawing.Color)
            Me.CanvasColor = canvasColor
            Me.BaseColor = baseColor
        End Sub
    End Structure
End Namespace

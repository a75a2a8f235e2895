' Stand-in for DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters: the base and canvas colours of the Metro style.
Namespace DevComponents.DotNetBar.Metro.ColorTables
    Public Class MetroColorGeneratorParameters
        Public Property BaseColor As System.Drawing.Color
        Public Property CanvasColor As System.Drawing.Color
    End Class
End Namespace

' Stand-in for DevComponents.DotNetBar.ColorPickers.CustomColorBlender: a colour picker; here the grid of colour cells of ColorCombControl.
Namespace DevComponents.DotNetBar.ColorPickers
    Public Class CustomColorBlender
        Inherits ColorCombControl
    End Class
End Namespace

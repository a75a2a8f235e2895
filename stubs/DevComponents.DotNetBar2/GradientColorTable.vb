' Stand-in for DevComponents.DotNetBar.GradientColorTable: a colour or gradient of a progress bar part.
Namespace DevComponents.DotNetBar
    Public Class GradientColorTable
        Public Property Start As System.Drawing.Color
        Public Property [End] As System.Drawing.Color

        Public Sub New(color As System.Drawing.Color)
            Start = color
            [End] = color
        End Sub
    End Class
End Namespace

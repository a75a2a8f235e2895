' Stand-in for DevComponents.DotNetBar.BarUtilities: settings shared by all the controls.
Namespace DevComponents.DotNetBar
    Public Class BarUtilities
        Public Shared Property UseTextRenderer As Boolean
    End Class
End Namespace

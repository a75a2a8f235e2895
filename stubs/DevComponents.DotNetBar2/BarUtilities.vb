' Stand-in for DevComponents.DotNetBar.BarUtilities: the library-wide drawing setting the callers set.
Namespace DevComponents.DotNetBar
    Public Class BarUtilities
        Public Shared Property UseTextRenderer As Boolean
    End Class
End Namespace

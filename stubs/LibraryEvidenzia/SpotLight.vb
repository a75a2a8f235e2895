' Stand-in for LibraryEvidenzia.SpotLight: one area of the window left undimmed.
Namespace LibraryEvidenzia
    Public Class SpotLight
        Public Property AreaSpot As System.Drawing.Rectangle
    End Class
End Namespace

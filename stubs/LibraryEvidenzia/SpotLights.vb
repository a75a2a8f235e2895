' Stand-in for LibraryEvidenzia.SpotLights: the areas a ctrSpotLight leaves undimmed.
Namespace LibraryEvidenzia
    Public Class SpotLights
        Inherits System.Collections.Generic.List(Of SpotLight)
    End Class
End Namespace

' Typed list of MagneticLineInfo items that adds no members of its own.
Namespace Entities

    Public Class MagneticLineInfoCollection
        Inherits List(Of MagneticLineInfo)

    End Class

End Namespace

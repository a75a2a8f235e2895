' Exception type declaring no members; only the implicit parameterless constructor is available.
Namespace Entities

    Public Class MagneticLineNotFoundException
        Inherits Exception
    End Class
End Namespace

' Stand-in for Nevron.GraphicsCore.HorzAlign: horizontal text alignment.
Namespace Nevron.GraphicsCore
    Public Enum HorzAlign
        Center
    End Enum
End Namespace

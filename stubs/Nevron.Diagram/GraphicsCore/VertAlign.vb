' Stand-in for Nevron.GraphicsCore.VertAlign: vertical text alignment.
Namespace Nevron.GraphicsCore
    Public Enum VertAlign
        Center
    End Enum
End Namespace

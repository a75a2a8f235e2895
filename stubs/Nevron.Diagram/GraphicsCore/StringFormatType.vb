' Stand-in for Nevron.GraphicsCore.StringFormatType: kinds of string format.
Namespace Nevron.GraphicsCore
    Public Enum StringFormatType
        GenericTypographic
    End Enum
End Namespace

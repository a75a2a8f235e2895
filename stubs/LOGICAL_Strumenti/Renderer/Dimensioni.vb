' Stand-in for LOGICAL_Strumenti.Renderer.Dimensioni: the sizes the maker's icons come in.
Namespace Renderer
    Public Enum Dimensioni
        dim16x16
        Piccola
        Medie
    End Enum
End Namespace

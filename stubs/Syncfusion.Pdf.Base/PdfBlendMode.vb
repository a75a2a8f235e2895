' Stand-in for Syncfusion.Pdf.Graphics.PdfBlendMode: how drawn colours mix with the page's.
Namespace Syncfusion.Pdf
    Public Enum PdfBlendMode
        Normal
        Multiply
        Screen
        Overlay
        Darken
        Lighten
    End Enum
End Namespace

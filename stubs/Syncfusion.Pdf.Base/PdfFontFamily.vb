' Stand-in for Syncfusion.Pdf.Graphics.PdfFontFamily: the fourteen standard PDF fonts' families.
Namespace Syncfusion.Pdf
    Public Enum PdfFontFamily
        Helvetica
        Courier
        TimesRoman
        Symbol
        ZapfDingbats
    End Enum
End Namespace

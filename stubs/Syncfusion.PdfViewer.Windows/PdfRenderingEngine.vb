' Stand-in for Syncfusion.Windows.Forms.PdfViewer.PdfRenderingEngine: which engine draws the pages (the stand-in has one).
Namespace Syncfusion.Windows.Forms.PdfViewer
    Public Enum PdfRenderingEngine
        SfPdf
        GDI
        Pdfium
    End Enum
End Namespace

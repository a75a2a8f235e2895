' Stand-in for Syncfusion.Pdf.Security.PdfPermissionsFlags: what a reader may do with an encrypted document.
Namespace Syncfusion.Pdf
    <Flags> Public Enum PdfPermissionsFlags
        [Default] = 0
        Print = 4
        EditContent = 8
        CopyContent = 16
        EditAnnotations = 32
        FillFields = 256
    End Enum
End Namespace

' Stand-in for Syncfusion.DocIO.FormatType: the file format a document is opened from or saved to.
Namespace Syncfusion.DocIO
    Public Enum FormatType
        Automatic
        Doc
        Docx
        Txt
    End Enum
End Namespace

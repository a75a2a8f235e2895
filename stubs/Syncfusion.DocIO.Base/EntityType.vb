' Stand-in for Syncfusion.DocIO.DLS.EntityType: the kind of a document entity.
Namespace Syncfusion.DocIO.DLS
    Public Enum EntityType
        Document
        Section
        TextBody
        HeaderFooter
        Paragraph
        Table
        TableRow
        TableCell
        BlockContentControl
        TextRange
        Field
        MergeField
        Break
        Picture
    End Enum
End Namespace

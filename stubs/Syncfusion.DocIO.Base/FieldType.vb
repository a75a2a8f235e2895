' Stand-in for Syncfusion.DocIO.FieldType: field kinds.
Namespace Syncfusion.DocIO
    Public Enum FieldType
        FieldUnknown = 0
        FieldPage = 33
        FieldNumPages = 26
        FieldMergeField = 59
        FieldDate = 31
    End Enum
End Namespace

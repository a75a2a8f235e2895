' Stand-in for Syncfusion.DocIO.DLS.ConditionalFormattingType: the part of a table a conditional style formats.
Namespace Syncfusion.DocIO.DLS
    Public Enum ConditionalFormattingType
        FirstRow
    End Enum
End Namespace

' Stand-in for Syncfusion.DocIO.DLS.ImportOptions: how imported content keeps its styles.
Namespace Syncfusion.DocIO.DLS
    <Flags> Public Enum ImportOptions
        KeepSourceFormatting = 1
        MergeFormatting = 2
        KeepTextOnly = 4
        UseDestinationStyles = 8
        ListContinueNumbering = 16
    End Enum
End Namespace

' Stand-in for Syncfusion.DocIO.DLS.WTableStyle: a table's own style; the writer applies its FirstRow conditional style to the first row.
Namespace Syncfusion.DocIO.DLS
    Public Class WTableStyle
        Inherits Style

        Public ReadOnly Property ConditionalFormattingStyles As New ConditionalFormattingStyleCollection()
    End Class
End Namespace

' Stand-in for Syncfusion.Windows.Forms.Tools.TextAlignment: where a bar's header text sits.
Namespace Syncfusion.Windows.Forms.Tools
    Public Enum TextAlignment
        Left
        Center
        Right
    End Enum
End Namespace

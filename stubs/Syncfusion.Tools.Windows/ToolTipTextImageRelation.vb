' Stand-in for Syncfusion.Windows.Forms.Tools.ToolTipTextImageRelation: where a tooltip part puts its image beside its text.
Namespace Syncfusion.Windows.Forms.Tools
    Public Enum ToolTipTextImageRelation
        Overlay
        ImageBeforeText
        TextBeforeImage
        ImageAboveText
        TextAboveImage
    End Enum
End Namespace

' Stand-in for Syncfusion.Windows.Forms.Tools.TabControlAdv (continued): the border colour, kept as set.
Namespace Syncfusion.Windows.Forms.Tools
    Partial Public Class TabControlAdv
        Public Property BorderColor As System.Drawing.Color
    End Class
End Namespace

' Stand-in for Syncfusion.Windows.Forms.Tools.TabControlAdv (continued): a setting of the tab captions kept as set
Namespace Syncfusion.Windows.Forms.Tools
    Partial Public Class TabControlAdv
        Public Property RotateTextWhenVertical As Boolean
    End Class
End Namespace

' Stand-in for Syncfusion.Windows.Forms.Tools.TabControlAdv (continued): tabs lit under the mouse
Namespace Syncfusion.Windows.Forms.Tools
    Partial Public Class TabControlAdv
        Public Property HotTrack As Boolean
    End Class
End Namespace

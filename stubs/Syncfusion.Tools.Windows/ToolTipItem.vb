' Stand-in for a part (header, body) of a Syncfusion.Windows.Forms.Tools.ToolTipInfo: its text and font.
Namespace Syncfusion.Windows.Forms.Tools
    Public Class ToolTipItem
        Public Property Text As String = ""
        Public Property Font As System.Drawing.Font
    End Class
End Namespace

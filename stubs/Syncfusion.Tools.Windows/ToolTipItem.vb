' Stand-in for a part (header, body) of a Syncfusion.Windows.Forms.Tools.ToolTipInfo: its text and font.
Namespace Syncfusion.Windows.Forms.Tools
    Public Class ToolTipItem
        Public Property Text As String = ""
        Public Property Font As System.Drawing.Font
        Public Property Size As System.Drawing.Size
        Public Property Image As System.Drawing.Image
        Public Property ImageAlign As System.Drawing.ContentAlignment
        Public Property TextImageRelation As ToolTipTextImageRelation
    End Class
End Namespace
